' Maps the RegistroTreinamento table onto a row-cursor entity built on SqlClientEntity. Typed
' properties read and write fields of the current row, and the s_ properties convert those fields
' to and from strings, treating an empty string as NULL. Loads go through LoadAll or
' LoadByPrimaryKey, which pass SQL text and parameters to LoadFromSql. Saves go through the
' overridden insert, update and delete command builders. Every command and filter takes its
' parameters from the nested Parameters class and its column names from ColumnNames, so names, SQL
' types and order stay consistent. Where, Aggregate and Joins lazily build clause objects that
' register conditions on the shared base Query object.
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices

''' <summary>
''' Declared MustInherit, so it is used through a derived type; the Delete overload below creates a
''' RegistroTreinamento. The typed and s_ properties act on whichever row the base cursor points at,
''' so callers position it first with Item, a load or FindByPrimaryKey.
''' </summary>
Public MustInherit Class _RegistroTreinamento
    Inherits SqlClientEntity
    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot and the column name to
    ''' GetField, so every new column needs a matching property in MyFields.
    ''' </summary>
    Private fields As New MyFields

    ''' <summary>
    ''' Created on the first read of Where and kept for the entity's lifetime, so the conditions
    ''' cached in it last until WhereClauseReset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on the first read of Aggregate; its cached parameters last until
    ''' AggregateClauseReset.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Stays Nothing until Joins is first read, which is also when it is handed to Query.SetJoins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

#Region "Where Clause"
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' Passing Me lets the clause reach both Query and QuerySource of this entity.
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

#End Region

#Region "Aggregate Clause"
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region

    Public Sub New()
        ' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
        ' builders and every where parameter, so it is set here before any of them can run.
        Me.QuerySource = "RegistroTreinamento"
    End Sub

    ''' <summary>
    ''' Plain base AddNew. The AddNew(RegistroTreinamentoInfo) overload calls it when no loaded row
    ''' has the incoming key.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        ' Sends no filter and no parameters, so every row of the table is read into the entity;
        ' the Boolean result comes straight from LoadFromSql.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row identified by the two key columns. Parameters go in NumSol_RegTre first and
    ''' Emp_RegTre second, while GetPrimaryKeyFields lists Emp_RegTre first. The text is the
    ''' CriaDeclaracaoParametros output, then the SELECT, then GetWherePrimaryKey's condition, run
    ''' as one adCmdText batch. For Emp_RegTre 1 and NumSol_RegTre 25, parametros maps the
    ''' NumSol_RegTre parameter to 25 and the Emp_RegTre parameter to 1.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Emp_RegTre As Int16, NumSol_RegTre As Int32) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim sqlext As String = ""
        parametros.Add(_RegistroTreinamento.Parameters.NumSol_RegTre, NumSol_RegTre)
        parametros.Add(_RegistroTreinamento.Parameters.Emp_RegTre, Emp_RegTre)

        Dim sql As String
        ' The helper's text is placed before the SELECT, and the same parametros dictionary is
        ' later passed to LoadFromSql with the combined text.
        sql = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

        ' sqlext stays empty, so WHERE is followed directly by the text that GetWherePrimaryKey
        ' returns.
        sql = sql & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlext

        sql += Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql, parametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function


    Public Function ColumnNamesCOM() As RegistroTreinamentoColumnNames
        ' Built once and kept in apc, so every call returns the same wrapper instance.
        If apc Is Nothing Then
            apc = New RegistroTreinamentoColumnNames()
        End If
        Return apc
    End Function

    Private apc As RegistroTreinamentoColumnNames
    ''' <summary>
    ''' COM-visible counterpart of ColumnNames. Each read-only property returns the matching
    ''' constant, which gives COM callers the column names as instance members.
    ''' </summary>
    <ComClass()> Public Class RegistroTreinamentoColumnNames
        Public ReadOnly Property NumSol_RegTre() As String
            Get
                Return _RegistroTreinamento.ColumnNames.NumSol_RegTre
            End Get
        End Property

        Public ReadOnly Property Instrutor_RegTre() As String
            Get
                Return _RegistroTreinamento.ColumnNames.Instrutor_RegTre
            End Get
        End Property

        Public ReadOnly Property DtInicio_RegTre() As String
            Get
                Return _RegistroTreinamento.ColumnNames.DtInicio_RegTre
            End Get
        End Property

        Public ReadOnly Property DtFim_RegTre() As String
            Get
                Return _RegistroTreinamento.ColumnNames.DtFim_RegTre
            End Get
        End Property

        Public ReadOnly Property CargaHor_RegTre() As String
            Get
                Return _RegistroTreinamento.ColumnNames.CargaHor_RegTre
            End Get
        End Property

        Public ReadOnly Property Observacao_RegTre() As String
            Get
                Return _RegistroTreinamento.ColumnNames.Observacao_RegTre
            End Get
        End Property

        Public ReadOnly Property Emp_RegTre() As String
            Get
                Return _RegistroTreinamento.ColumnNames.Emp_RegTre
            End Get
        End Property

        Public ReadOnly Property Anexos_RegTre() As String
            Get
                Return _RegistroTreinamento.ColumnNames.Anexos_RegTre
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Column-name constants equal to the table's column names. The where, aggregate and join
    ''' builders and the s_ setters use them, so renaming a column means changing it here and in the
    ''' matching Parameters name together.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const NumSol_RegTre As String = "NumSol_RegTre"
        Public Const Instrutor_RegTre As String = "Instrutor_RegTre"
        Public Const DtInicio_RegTre As String = "DtInicio_RegTre"
        Public Const DtFim_RegTre As String = "DtFim_RegTre"
        Public Const CargaHor_RegTre As String = "CargaHor_RegTre"
        Public Const Observacao_RegTre As String = "Observacao_RegTre"
        Public Const Emp_RegTre As String = "Emp_RegTre"
        Public Const Anexos_RegTre As String = "Anexos_RegTre"
    End Class

    ''' <summary>
    ''' Get/set holder for the per-column Field references with no logic of its own. Values pass
    ''' through it only in the GetField calls made by the typed properties.
    ''' </summary>
    Private Class MyFields
        Private _NumSol_RegTre As UAUADODB.Field
        Public Property NumSol_RegTre() As UAUADODB.Field
            Get
                Return _NumSol_RegTre
            End Get
            Set
                _NumSol_RegTre = value
            End Set
        End Property
        Private _Instrutor_RegTre As UAUADODB.Field
        Public Property Instrutor_RegTre() As UAUADODB.Field
            Get
                Return _Instrutor_RegTre
            End Get
            Set
                _Instrutor_RegTre = value
            End Set
        End Property
        Private _DtInicio_RegTre As UAUADODB.Field
        Public Property DtInicio_RegTre() As UAUADODB.Field
            Get
                Return _DtInicio_RegTre
            End Get
            Set
                _DtInicio_RegTre = value
            End Set
        End Property
        Private _DtFim_RegTre As UAUADODB.Field
        Public Property DtFim_RegTre() As UAUADODB.Field
            Get
                Return _DtFim_RegTre
            End Get
            Set
                _DtFim_RegTre = value
            End Set
        End Property
        Private _CargaHor_RegTre As UAUADODB.Field
        Public Property CargaHor_RegTre() As UAUADODB.Field
            Get
                Return _CargaHor_RegTre
            End Get
            Set
                _CargaHor_RegTre = value
            End Set
        End Property
        Private _Observacao_RegTre As UAUADODB.Field
        Public Property Observacao_RegTre() As UAUADODB.Field
            Get
                Return _Observacao_RegTre
            End Get
            Set
                _Observacao_RegTre = value
            End Set
        End Property
        Private _Emp_RegTre As UAUADODB.Field
        Public Property Emp_RegTre() As UAUADODB.Field
            Get
                Return _Emp_RegTre
            End Get
            Set
                _Emp_RegTre = value
            End Set
        End Property
        Private _Anexos_RegTre As UAUADODB.Field
        Public Property Anexos_RegTre() As UAUADODB.Field
            Get
                Return _Anexos_RegTre
            End Get
            Set
                _Anexos_RegTre = value
            End Set
        End Property
    End Class

#Region "Where Clause"
    ''' <summary>
    ''' Equality filters on the entity's Query, built in two tiers. Each TearOff property builds and
    ''' registers a fresh WhereParameter on every read, while the named properties keep the first
    ''' one they get. Reading Where.Emp_RegTre twice yields one condition. Reading
    ''' TearOff.Emp_RegTre twice adds two conditions on the same column, each with its own value and
    ''' operand.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity supplies both the Query that parameters are added to and the QuerySource they
        ''' are tagged with.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Created once per clause and shared by all the cached properties.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read allocates a new WhereParameter with the Equal operand and adds it to the
            ''' Query under the entity's QuerySource. It then returns the parameter so the caller
            ''' can set its value or change the operand. Reading the property only to inspect it
            ''' still adds a condition.
            ''' </summary>
            Public ReadOnly Property NumSol_RegTre() As WhereParameter
                Get
                    ' ColumnNames supplies the SQL column, and Parameters supplies a parameter of
                    ' the right name and type for the value.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSol_RegTre, Parameters.NumSol_RegTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Instrutor_RegTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Instrutor_RegTre, Parameters.Instrutor_RegTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtInicio_RegTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtInicio_RegTre, Parameters.DtInicio_RegTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtFim_RegTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtFim_RegTre, Parameters.DtFim_RegTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CargaHor_RegTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CargaHor_RegTre, Parameters.CargaHor_RegTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_RegTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Observacao_RegTre, Parameters.Observacao_RegTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Emp_RegTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Emp_RegTre, Parameters.Emp_RegTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_RegTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_RegTre, Parameters.Anexos_RegTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference through which the tear-off reaches the clause's private _entity.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Cached tier: the first read registers a condition through TearOff, and later reads
        ''' return that same object until WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property NumSol_RegTre() As WhereParameter
            Get
                If _NumSol_RegTre_W Is Nothing Then
                    _NumSol_RegTre_W = TearOff.NumSol_RegTre
                End If
                Return _NumSol_RegTre_W
            End Get
        End Property

        Public ReadOnly Property Instrutor_RegTre() As WhereParameter
            Get
                If _Instrutor_RegTre_W Is Nothing Then
                    _Instrutor_RegTre_W = TearOff.Instrutor_RegTre
                End If
                Return _Instrutor_RegTre_W
            End Get
        End Property

        Public ReadOnly Property DtInicio_RegTre() As WhereParameter
            Get
                If _DtInicio_RegTre_W Is Nothing Then
                    _DtInicio_RegTre_W = TearOff.DtInicio_RegTre
                End If
                Return _DtInicio_RegTre_W
            End Get
        End Property

        Public ReadOnly Property DtFim_RegTre() As WhereParameter
            Get
                If _DtFim_RegTre_W Is Nothing Then
                    _DtFim_RegTre_W = TearOff.DtFim_RegTre
                End If
                Return _DtFim_RegTre_W
            End Get
        End Property

        Public ReadOnly Property CargaHor_RegTre() As WhereParameter
            Get
                If _CargaHor_RegTre_W Is Nothing Then
                    _CargaHor_RegTre_W = TearOff.CargaHor_RegTre
                End If
                Return _CargaHor_RegTre_W
            End Get
        End Property

        Public ReadOnly Property Observacao_RegTre() As WhereParameter
            Get
                If _Observacao_RegTre_W Is Nothing Then
                    _Observacao_RegTre_W = TearOff.Observacao_RegTre
                End If
                Return _Observacao_RegTre_W
            End Get
        End Property

        Public ReadOnly Property Emp_RegTre() As WhereParameter
            Get
                If _Emp_RegTre_W Is Nothing Then
                    _Emp_RegTre_W = TearOff.Emp_RegTre
                End If
                Return _Emp_RegTre_W
            End Get
        End Property

        Public ReadOnly Property Anexos_RegTre() As WhereParameter
            Get
                If _Anexos_RegTre_W Is Nothing Then
                    _Anexos_RegTre_W = TearOff.Anexos_RegTre
                End If
                Return _Anexos_RegTre_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column; Nothing means no condition has been cached for that column
        ''' yet.
        ''' </summary>
        Private _NumSol_RegTre_W As WhereParameter = Nothing
        Private _Instrutor_RegTre_W As WhereParameter = Nothing
        Private _DtInicio_RegTre_W As WhereParameter = Nothing
        Private _DtFim_RegTre_W As WhereParameter = Nothing
        Private _CargaHor_RegTre_W As WhereParameter = Nothing
        Private _Observacao_RegTre_W As WhereParameter = Nothing
        Private _Emp_RegTre_W As WhereParameter = Nothing
        Private _Anexos_RegTre_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears every cached condition and flushes the Query's where parameters. After a reset,
        ''' the next read of a named property therefore registers a new condition instead of
        ''' returning one from before the reset.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumSol_RegTre_W = Nothing
            _Instrutor_RegTre_W = Nothing
            _DtInicio_RegTre_W = Nothing
            _DtFim_RegTre_W = Nothing
            _CargaHor_RegTre_W = Nothing
            _Observacao_RegTre_W = Nothing
            _Emp_RegTre_W = Nothing
            _Anexos_RegTre_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        Private _entity As BusinessEntity
    End Class


    ''' <summary>
    ''' Same two-tier pattern as WhereClause, but parameters go to Query.AddAggregateParameter
    ''' without a QuerySource and carry no operand.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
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

        Private _tearOff As TearOffAggregateParameter

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read registers another AggregateParameter for this column, so repeated reads
            ''' through TearOff add one aggregate per read.
            ''' </summary>
            Public ReadOnly Property NumSol_RegTre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSol_RegTre, Parameters.NumSol_RegTre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Instrutor_RegTre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Instrutor_RegTre, Parameters.Instrutor_RegTre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtInicio_RegTre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtInicio_RegTre, Parameters.DtInicio_RegTre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtFim_RegTre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtFim_RegTre, Parameters.DtFim_RegTre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CargaHor_RegTre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CargaHor_RegTre, Parameters.CargaHor_RegTre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_RegTre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_RegTre, Parameters.Observacao_RegTre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Emp_RegTre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Emp_RegTre, Parameters.Emp_RegTre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_RegTre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_RegTre, Parameters.Anexos_RegTre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached tier: only the first read registers an aggregate, and later reads reuse it until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property NumSol_RegTre() As AggregateParameter
            Get
                If _NumSol_RegTre_W Is Nothing Then
                    _NumSol_RegTre_W = TearOff.NumSol_RegTre
                End If
                Return _NumSol_RegTre_W
            End Get
        End Property

        Public ReadOnly Property Instrutor_RegTre() As AggregateParameter
            Get
                If _Instrutor_RegTre_W Is Nothing Then
                    _Instrutor_RegTre_W = TearOff.Instrutor_RegTre
                End If
                Return _Instrutor_RegTre_W
            End Get
        End Property

        Public ReadOnly Property DtInicio_RegTre() As AggregateParameter
            Get
                If _DtInicio_RegTre_W Is Nothing Then
                    _DtInicio_RegTre_W = TearOff.DtInicio_RegTre
                End If
                Return _DtInicio_RegTre_W
            End Get
        End Property

        Public ReadOnly Property DtFim_RegTre() As AggregateParameter
            Get
                If _DtFim_RegTre_W Is Nothing Then
                    _DtFim_RegTre_W = TearOff.DtFim_RegTre
                End If
                Return _DtFim_RegTre_W
            End Get
        End Property

        Public ReadOnly Property CargaHor_RegTre() As AggregateParameter
            Get
                If _CargaHor_RegTre_W Is Nothing Then
                    _CargaHor_RegTre_W = TearOff.CargaHor_RegTre
                End If
                Return _CargaHor_RegTre_W
            End Get
        End Property

        Public ReadOnly Property Observacao_RegTre() As AggregateParameter
            Get
                If _Observacao_RegTre_W Is Nothing Then
                    _Observacao_RegTre_W = TearOff.Observacao_RegTre
                End If
                Return _Observacao_RegTre_W
            End Get
        End Property

        Public ReadOnly Property Emp_RegTre() As AggregateParameter
            Get
                If _Emp_RegTre_W Is Nothing Then
                    _Emp_RegTre_W = TearOff.Emp_RegTre
                End If
                Return _Emp_RegTre_W
            End Get
        End Property

        Public ReadOnly Property Anexos_RegTre() As AggregateParameter
            Get
                If _Anexos_RegTre_W Is Nothing Then
                    _Anexos_RegTre_W = TearOff.Anexos_RegTre
                End If
                Return _Anexos_RegTre_W
            End Get
        End Property

        Private _NumSol_RegTre_W As AggregateParameter = Nothing
        Private _Instrutor_RegTre_W As AggregateParameter = Nothing
        Private _DtInicio_RegTre_W As AggregateParameter = Nothing
        Private _DtFim_RegTre_W As AggregateParameter = Nothing
        Private _CargaHor_RegTre_W As AggregateParameter = Nothing
        Private _Observacao_RegTre_W As AggregateParameter = Nothing
        Private _Emp_RegTre_W As AggregateParameter = Nothing
        Private _Anexos_RegTre_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears every cached aggregate and flushes the Query's aggregate list. The next named
        ''' read then registers anew instead of returning an object from before the reset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumSol_RegTre_W = Nothing
            _Instrutor_RegTre_W = Nothing
            _DtInicio_RegTre_W = Nothing
            _DtFim_RegTre_W = Nothing
            _CargaHor_RegTre_W = Nothing
            _Observacao_RegTre_W = Nothing
            _Emp_RegTre_W = Nothing
            _Anexos_RegTre_W = Nothing
            Me._entity.Query.FlushAggregateParameters()
        End Sub

        Private _entity As BusinessEntity
    End Class


#End Region

    ''' <summary>
    ''' Builds the INSERT from the parameter list rather than a fixed string, so the column list and
    ''' the placeholders always have the same length and order. With the eight parameters from
    ''' CreateParameters the text is INSERT INTO [RegistroTreinamento]
    ''' ([NumSol_RegTre],[Instrutor_RegTre],...,[Anexos_RegTre]) VALUES (?,?,?,?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim sqlCmd As New StringBuilder
        Dim sqlParam As New StringBuilder


        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Appends all eight column parameters. Their order sets both the column order and the
        ' positional ? placeholders, which are matched to values by position.
        CreateParameters(cmd)

        ' Each parameter contributes one bracketed column name and one placeholder, each followed
        ' by a comma.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            sqlCmd.Append("[")
            ' Parameter names carry an @ prefix, and stripping it gives the column name. Each name
            ' in Parameters must therefore be @ plus the exact column name.
            sqlCmd.Append(param.Name.Replace("@", ""))
            sqlCmd.Append("],")
            sqlParam.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. With no parameters the
        ' length would be 0 and the call would throw, so CreateParameters has to add at least one.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlCmd.ToString(0, sqlCmd.Length - 1), sqlParam.ToString(0, sqlParam.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Passes the same eight parameters as the insert to the base GetSQLUpdate, which produces the
    ''' statement text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Deletes by key only: just the two key parameters are appended, NumSol_RegTre then
    ''' Emp_RegTre.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sql As New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.NumSol_RegTre)
        cmd.Parameters.Append(Parameters.Emp_RegTre)

        ' CommandText is first set to the helper's text for the appended parameters, and the
        ' DELETE is then concatenated after it, so this assignment must stay before the &= line.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The row filter is whatever GetWherePrimaryKey returns, the same call that
        ' LoadByPrimaryKey uses.
        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Single list of column parameters shared by insert and update. Adding a column needs a line
    ''' here plus entries in ColumnNames, Parameters, MyFields and the typed properties. Its
    ''' position here sets its place in the INSERT column list.
    ''' </summary>
    Private Sub CreateParameters(cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.NumSol_RegTre)
        cmd.Parameters.Append(Parameters.Instrutor_RegTre)
        cmd.Parameters.Append(Parameters.DtInicio_RegTre)
        cmd.Parameters.Append(Parameters.DtFim_RegTre)
        cmd.Parameters.Append(Parameters.CargaHor_RegTre)
        cmd.Parameters.Append(Parameters.Observacao_RegTre)
        cmd.Parameters.Append(Parameters.Emp_RegTre)
        cmd.Parameters.Append(Parameters.Anexos_RegTre)

    End Sub

    ''' <summary>
    ''' Key column names, Emp_RegTre then NumSol_RegTre, reported to the base class. They match the
    ''' two parameters used by LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Emp_RegTre", "NumSol_RegTre"}
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, clamping
    ''' out-of-range values. With RowCount 5, Index 7 steps 4 times to the last row, Index 0 or -3
    ''' stays on the first row, and Index 2 steps twice to the third row. With RowCount 0 the first
    ''' branch rewinds and does not step.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            Dim ind As Integer = 0
            ' Stops after RowCount - 1 steps, which lands on the last row rather than past it.
            While (ind < MyBase.RowCount - 1)
                MyBase.MoveNext()
                ind += 1
            End While
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            Dim ind As Integer = 0
            While (ind < Index)
                MyBase.MoveNext()
                ind += 1
            End While
        End If


    End Sub

    ''' <summary>
    ''' The proxy is created and passed to Query.SetJoins only once. Later reads return the same
    ''' object, so joins added to it go into the instance the Query was given.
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


    ''' <summary>
    ''' Shared check run before Insert, Alter and the Info overload of AddNew. The Catch only
    ''' rethrows, so any exception reaches the caller with its stack intact.
    ''' </summary>
    Private Sub ValidaDados(objRegistroTreinamentoInfo As RegistroTreinamentoInfo)
        Try
            ValidaDadosNotNull(objRegistroTreinamentoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Called by both Delete overloads before any row is touched.
    ''' </summary>
    Private Sub ValidaDELETE(Emp_RegTre As Int16, NumSol_RegTre As Int32)

    End Sub

    ''' <summary>
    ''' Collects problem text in linha and throws ExceptionValoresInvalidos carrying it when linha
    ''' is not empty.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objRegistroTreinamentoInfo As RegistroTreinamentoInfo)
        Dim linha As String = ""

        Try

            If linha <> "" Then
                Throw New ExceptionValoresInvalidos(String.Empty, linha)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes an Info object into the loaded rows as an upsert. With no rows a new row is added.
    ''' Otherwise FindByPrimaryKey searches for the incoming key, and a new row is added only if the
    ''' view ends at EOF; if not, the found row is overwritten. With rows for keys (1, 10) and (1,
    ''' 11) loaded, incoming (1, 11) updates that row and incoming (1, 12) adds a third.
    ''' </summary>
    Public Overloads Sub AddNew(objRegistroTreinamentoInfo As RegistroTreinamentoInfo)
        Try

            ValidaDados(objRegistroTreinamentoInfo)

            If Me.RowCount = 0 Then
                Me.AddNew()
            Else
                Me.FindByPrimaryKey(objRegistroTreinamentoInfo)
                ' EOF after the search means the key is not among the loaded rows.
                If Me.DefaultView.EOF Then
                    Me.AddNew()
                End If
            End If


            ' Both key columns are copied without a null check, while every other column follows
            ' the IsColumnNull pattern below.
            Me.NumSol_RegTre = objRegistroTreinamentoInfo.NumSol_RegTre

            ' A column that is NULL in the Info is set to NULL on the row instead of copied. This
            ' also clears that column when an existing row is being overwritten.
            If objRegistroTreinamentoInfo.IsColumnNull(objRegistroTreinamentoInfo.ColumnNames.Instrutor_RegTre) Then
                Me.SetColumnNull(objRegistroTreinamentoInfo.ColumnNames.Instrutor_RegTre)
            Else
                Me.Instrutor_RegTre = objRegistroTreinamentoInfo.Instrutor_RegTre
            End If

            If objRegistroTreinamentoInfo.IsColumnNull(objRegistroTreinamentoInfo.ColumnNames.DtInicio_RegTre) Then
                Me.SetColumnNull(objRegistroTreinamentoInfo.ColumnNames.DtInicio_RegTre)
            Else
                Me.DtInicio_RegTre = objRegistroTreinamentoInfo.DtInicio_RegTre
            End If

            If objRegistroTreinamentoInfo.IsColumnNull(objRegistroTreinamentoInfo.ColumnNames.DtFim_RegTre) Then
                Me.SetColumnNull(objRegistroTreinamentoInfo.ColumnNames.DtFim_RegTre)
            Else
                Me.DtFim_RegTre = objRegistroTreinamentoInfo.DtFim_RegTre
            End If

            If objRegistroTreinamentoInfo.IsColumnNull(objRegistroTreinamentoInfo.ColumnNames.CargaHor_RegTre) Then
                Me.SetColumnNull(objRegistroTreinamentoInfo.ColumnNames.CargaHor_RegTre)
            Else
                Me.CargaHor_RegTre = objRegistroTreinamentoInfo.CargaHor_RegTre
            End If

            If objRegistroTreinamentoInfo.IsColumnNull(objRegistroTreinamentoInfo.ColumnNames.Observacao_RegTre) Then
                Me.SetColumnNull(objRegistroTreinamentoInfo.ColumnNames.Observacao_RegTre)
            Else
                Me.Observacao_RegTre = objRegistroTreinamentoInfo.Observacao_RegTre
            End If

            Me.Emp_RegTre = objRegistroTreinamentoInfo.Emp_RegTre

            If objRegistroTreinamentoInfo.IsColumnNull(objRegistroTreinamentoInfo.ColumnNames.Anexos_RegTre) Then
                Me.SetColumnNull(objRegistroTreinamentoInfo.ColumnNames.Anexos_RegTre)
            Else
                Me.Anexos_RegTre = objRegistroTreinamentoInfo.Anexos_RegTre
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Insert(objRegistroTreinamentoInfo As RegistroTreinamentoInfo)
        Try

            ' Validation runs first, so a validation exception stops the call before the base
            ' Insert starts.
            ValidaDados(objRegistroTreinamentoInfo)
            MyBase.Insert(objRegistroTreinamentoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Alter(objRegistroTreinamentoInfo As RegistroTreinamentoInfo)
        Try

            ' Same order as Insert: validation first, then the base Alter with the whole Info
            ' object.
            ValidaDados(objRegistroTreinamentoInfo)
            MyBase.Alter(objRegistroTreinamentoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info holding only the two key values and hands it to the Info overload, so both
    ''' overloads take one path.
    ''' </summary>
    Public Sub Delete(Emp_RegTre As Int16, NumSol_RegTre As Int32)
        Try

            ValidaDELETE(Emp_RegTre, NumSol_RegTre)

            Dim objRegistroTreinamentoInfo As New RegistroTreinamentoInfo
            objRegistroTreinamentoInfo.NumSol_RegTre = NumSol_RegTre
            objRegistroTreinamentoInfo.Emp_RegTre = Emp_RegTre

            Me.Delete(objRegistroTreinamentoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same key from the rows already loaded in
    ''' this entity. The caller's position and filter are left as they were.
    ''' </summary>
    Public Sub Delete(objRegistroTreinamentoInfo As RegistroTreinamentoInfo)

        Dim objRegistroTreinamento As New RegistroTreinamento

        Try

            ValidaDELETE(objRegistroTreinamentoInfo.Emp_RegTre, objRegistroTreinamentoInfo.NumSol_RegTre)

            MyBase.Delete(objRegistroTreinamentoInfo)

            ' When no rows are loaded there is nothing to keep in step.
            If Me.RowCount = 0 Then

            Else

                ' FindByPrimaryKey and the row delete below move the cursor, so position and
                ' filter are saved here and restored at the end.
                Me.ArmazenarPosicaoEFiltro()

                ' The search uses a fresh Info with only the key values, so the lookup depends on
                ' nothing else in the caller's object.
                Dim objRegistroTreinamentoInfo_pk As New RegistroTreinamentoInfo
                objRegistroTreinamentoInfo_pk.NumSol_RegTre = objRegistroTreinamentoInfo.NumSol_RegTre
                objRegistroTreinamentoInfo_pk.Emp_RegTre = objRegistroTreinamentoInfo.Emp_RegTre

                Me.FindByPrimaryKey(objRegistroTreinamentoInfo_pk)
                ' EOF means the key was not among the loaded rows, so only the database delete
                ' took place.
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits both the delete and the accept to the row the search
                    ' landed on, so other rows in the view are left alone.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "GetInfo"

    ''' <summary>
    ''' Copies the current row into a new RegistroTreinamentoInfo. When the view has no
    ''' current row, EOF or BOF is true, and an empty info object is returned without reading
    ''' any field.
    ''' </summary>
    Public Function GetInfoData() As RegistroTreinamentoInfo
        Dim objInfo As New RegistroTreinamentoInfo

        If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
            Return objInfo
        End If

        ' Key columns are copied directly. Nullable columns are copied only when not NULL, so a
        ' NULL column leaves that member of objInfo unassigned.
        objInfo.NumSol_RegTre = Me.NumSol_RegTre

        If Not Me.IsColumnNull("Instrutor_RegTre") Then
            objInfo.Instrutor_RegTre = Me.Instrutor_RegTre
        End If

        If Not Me.IsColumnNull("DtInicio_RegTre") Then
            objInfo.DtInicio_RegTre = Me.DtInicio_RegTre
        End If

        If Not Me.IsColumnNull("DtFim_RegTre") Then
            objInfo.DtFim_RegTre = Me.DtFim_RegTre
        End If

        If Not Me.IsColumnNull("CargaHor_RegTre") Then
            objInfo.CargaHor_RegTre = Me.CargaHor_RegTre
        End If

        If Not Me.IsColumnNull("Observacao_RegTre") Then
            objInfo.Observacao_RegTre = Me.Observacao_RegTre
        End If

        objInfo.Emp_RegTre = Me.Emp_RegTre

        If Not Me.IsColumnNull("Anexos_RegTre") Then
            objInfo.Anexos_RegTre = Me.Anexos_RegTre
        End If


        Return objInfo
    End Function

#End Region

    ''' <summary>
    ''' Each typed accessor passes its MyFields slot and column name to GetField and converts the
    ''' value with the matching base getter or setter. The .NET type follows the SQL type in
    ''' Parameters, here Integer for Int.
    ''' </summary>
    Public Overridable Property NumSol_RegTre() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumSol_RegTre, "NumSol_RegTre"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumSol_RegTre, "NumSol_RegTre"), Value)
        End Set
    End Property

    Public Overridable Property Instrutor_RegTre() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Instrutor_RegTre, "Instrutor_RegTre"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Instrutor_RegTre, "Instrutor_RegTre"), Value)
        End Set
    End Property

    Public Overridable Property DtInicio_RegTre() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtInicio_RegTre, "DtInicio_RegTre"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DtInicio_RegTre, "DtInicio_RegTre"), Value)
        End Set
    End Property

    Public Overridable Property DtFim_RegTre() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtFim_RegTre, "DtFim_RegTre"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DtFim_RegTre, "DtFim_RegTre"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Kept as a String to match the VarChar(50) parameter, not a numeric type.
    ''' </summary>
    Public Overridable Property CargaHor_RegTre() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CargaHor_RegTre, "CargaHor_RegTre"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CargaHor_RegTre, "CargaHor_RegTre"), Value)
        End Set
    End Property

    Public Overridable Property Observacao_RegTre() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Observacao_RegTre, "Observacao_RegTre"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Observacao_RegTre, "Observacao_RegTre"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int16 pairs with SmallInt in Parameters.Emp_RegTre. The Int16 and Int32 key arguments of
    ''' LoadByPrimaryKey and Delete follow the same mapping.
    ''' </summary>
    Public Overridable Property Emp_RegTre() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Emp_RegTre, "Emp_RegTre"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Emp_RegTre, "Emp_RegTre"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte pairs with TinyInt, whose range is 0 to 255.
    ''' </summary>
    Public Overridable Property Anexos_RegTre() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_RegTre, "Anexos_RegTre"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_RegTre, "Anexos_RegTre"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of the column. Reading gives String.Empty for NULL and the base string
    ''' conversion otherwise. Assigning an empty string sets the column NULL, and anything else is
    ''' parsed by SetIntegerAsString and stored through NumSol_RegTre. VB's = treats Nothing as
    ''' equal to an empty string, so assigning Nothing also sets NULL. For example, "42" stores 42
    ''' and "" stores NULL.
    ''' </summary>
    Public Overridable Property s_NumSol_RegTre() As String
        Get
            If IsColumnNull("NumSol_RegTre") Then
                ' Assigning to the property name sets the getter's return value.
                s_NumSol_RegTre = String.Empty
            Else
                s_NumSol_RegTre = GetIntegerAsString(GetField(fields.NumSol_RegTre, "NumSol_RegTre"))
            End If
        End Get
        Set
            If CStr(String.Empty) = Value Then
                SetColumnNull(ColumnNames.NumSol_RegTre)
            Else
                ' The parsed value goes through the typed NumSol_RegTre setter, so direct writes
                ' and string writes use the same field slot.
                NumSol_RegTre = SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Instrutor_RegTre() As String
        Get
            If IsColumnNull("Instrutor_RegTre") Then
                s_Instrutor_RegTre = String.Empty
            Else
                s_Instrutor_RegTre = GetIntegerAsString(GetField(fields.Instrutor_RegTre, "Instrutor_RegTre"))
            End If
        End Get
        Set
            If CStr(String.Empty) = Value Then
                SetColumnNull(ColumnNames.Instrutor_RegTre)
            Else
                Instrutor_RegTre = SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same empty-string-as-NULL rule. Non-empty text goes through SetDateTimeAsString, so the
    ''' formats it accepts decide what can be stored.
    ''' </summary>
    Public Overridable Property s_DtInicio_RegTre() As String
        Get
            If IsColumnNull("DtInicio_RegTre") Then
                s_DtInicio_RegTre = String.Empty
            Else
                s_DtInicio_RegTre = GetDateTimeAsString(GetField(fields.DtInicio_RegTre, "DtInicio_RegTre"))
            End If
        End Get
        Set
            If CStr(String.Empty) = Value Then
                SetColumnNull(ColumnNames.DtInicio_RegTre)
            Else
                DtInicio_RegTre = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_DtFim_RegTre() As String
        Get
            If IsColumnNull("DtFim_RegTre") Then
                s_DtFim_RegTre = String.Empty
            Else
                s_DtFim_RegTre = GetDateTimeAsString(GetField(fields.DtFim_RegTre, "DtFim_RegTre"))
            End If
        End Get
        Set
            If CStr(String.Empty) = Value Then
                SetColumnNull(ColumnNames.DtFim_RegTre)
            Else
                DtFim_RegTre = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CargaHor_RegTre() As String
        Get
            If IsColumnNull("CargaHor_RegTre") Then
                s_CargaHor_RegTre = String.Empty
            Else
                s_CargaHor_RegTre = GetStringAsString(GetField(fields.CargaHor_RegTre, "CargaHor_RegTre"))
            End If
        End Get
        Set
            If CStr(String.Empty) = Value Then
                SetColumnNull(ColumnNames.CargaHor_RegTre)
            Else
                CargaHor_RegTre = SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Observacao_RegTre() As String
        Get
            If IsColumnNull("Observacao_RegTre") Then
                s_Observacao_RegTre = String.Empty
            Else
                s_Observacao_RegTre = GetStringAsString(GetField(fields.Observacao_RegTre, "Observacao_RegTre"))
            End If
        End Get
        Set
            If CStr(String.Empty) = Value Then
                SetColumnNull(ColumnNames.Observacao_RegTre)
            Else
                Observacao_RegTre = SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Emp_RegTre() As String
        Get
            If IsColumnNull("Emp_RegTre") Then
                s_Emp_RegTre = String.Empty
            Else
                s_Emp_RegTre = GetShortAsString(GetField(fields.Emp_RegTre, "Emp_RegTre"))
            End If
        End Get
        Set
            If CStr(String.Empty) = Value Then
                SetColumnNull(ColumnNames.Emp_RegTre)
            Else
                ' Non-empty text is converted by SetShortAsString before landing in the Int16
                ' property.
                Emp_RegTre = SetShortAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Anexos_RegTre() As String
        Get
            If IsColumnNull("Anexos_RegTre") Then
                s_Anexos_RegTre = String.Empty
            Else
                s_Anexos_RegTre = GetByteAsString(GetField(fields.Anexos_RegTre, "Anexos_RegTre"))
            End If
        End Get
        Set
            If CStr(String.Empty) = Value Then
                SetColumnNull(ColumnNames.Anexos_RegTre)
            Else
                Anexos_RegTre = SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Factory for the column parameters. Each read calls CriaADODBAParameter again rather than
    ''' returning a stored field. The size argument is 0 for fixed-size types and the VarChar length
    ''' for CargaHor_RegTre (50) and Observacao_RegTre (255). Each name is @ plus the column name,
    ''' which GetInsertCommand relies on.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        Public Shared ReadOnly Property NumSol_RegTre As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSol_RegTre", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Instrutor_RegTre As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Instrutor_RegTre", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DtInicio_RegTre As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtInicio_RegTre", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DtFim_RegTre As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtFim_RegTre", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CargaHor_RegTre As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CargaHor_RegTre", SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property Observacao_RegTre As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Observacao_RegTre", SqlDbType.VarChar, 255)
            End Get
        End Property
        Public Shared ReadOnly Property Emp_RegTre As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Emp_RegTre", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Anexos_RegTre As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_RegTre", SqlDbType.TinyInt, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter from the joins list so join conditions can be set per column. As in
    ''' WhereClause, the named properties cache their first result. The tear-off also reuses
    ''' existing conditions by column name, so repeated reads give one condition per column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off shares this clause's _joinparameter, so conditions it creates land in the
        ''' same JoinConditions collection.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Result columns and join conditions are kept apart: this method and ClearResultColumn
        ''' touch only the result columns of the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the JoinConditions collection and the cached properties together. Clearing only
        ''' the collection would leave the properties returning conditions that are no longer in it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumSol_RegTre_J = Nothing
            _Instrutor_RegTre_J = Nothing
            _DtInicio_RegTre_J = Nothing
            _DtFim_RegTre_J = Nothing
            _CargaHor_RegTre_J = Nothing
            _Observacao_RegTre_J = Nothing
            _Emp_RegTre_J = Nothing
            _Anexos_RegTre_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or reuses a condition keyed by column. The key is the bare column name when
        ''' FromJoinClause is Nothing; otherwise it is qualified by the other clause's alias, so
        ''' alias T2 and Parameters.Emp_RegTre give [T2].[Emp_RegTre]. If the key already exists,
        ''' the stored condition is returned and Operand is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause,
        ByVal ColumnParameter As UAUADODB.Parameter,
        Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim ColumnName As String
            ColumnName = If(FromJoinClause Is Nothing,
            ColumnParameter.Name.Replace("@", ""),
            "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]")

            Dim jClause As JoinCondition

            ' ContainsKey uses the computed name, so qualified and unqualified names for the same
            ' column are separate entries.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then

                jClause = _joinparameter.JoinConditions(ColumnName)

            Else

                ' Unlike in the tear-off properties, the last constructor argument is Nothing
                ' instead of the table name.
                jClause = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jClause)

            End If

            Return jClause

        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. The tear-off already reuses conditions by name, so this
        ''' cache saves the lookup rather than preventing duplicates.
        ''' </summary>
        Public ReadOnly Property NumSol_RegTre() As JoinCondition
            Get
                If _NumSol_RegTre_J Is Nothing Then
                    _NumSol_RegTre_J = TearOff.NumSol_RegTre
                End If
                Return _NumSol_RegTre_J
            End Get
        End Property

        Public ReadOnly Property Instrutor_RegTre() As JoinCondition
            Get
                If _Instrutor_RegTre_J Is Nothing Then
                    _Instrutor_RegTre_J = TearOff.Instrutor_RegTre
                End If
                Return _Instrutor_RegTre_J
            End Get
        End Property

        Public ReadOnly Property DtInicio_RegTre() As JoinCondition
            Get
                If _DtInicio_RegTre_J Is Nothing Then
                    _DtInicio_RegTre_J = TearOff.DtInicio_RegTre
                End If
                Return _DtInicio_RegTre_J
            End Get
        End Property

        Public ReadOnly Property DtFim_RegTre() As JoinCondition
            Get
                If _DtFim_RegTre_J Is Nothing Then
                    _DtFim_RegTre_J = TearOff.DtFim_RegTre
                End If
                Return _DtFim_RegTre_J
            End Get
        End Property

        Public ReadOnly Property CargaHor_RegTre() As JoinCondition
            Get
                If _CargaHor_RegTre_J Is Nothing Then
                    _CargaHor_RegTre_J = TearOff.CargaHor_RegTre
                End If
                Return _CargaHor_RegTre_J
            End Get
        End Property

        Public ReadOnly Property Observacao_RegTre() As JoinCondition
            Get
                If _Observacao_RegTre_J Is Nothing Then
                    _Observacao_RegTre_J = TearOff.Observacao_RegTre
                End If
                Return _Observacao_RegTre_J
            End Get
        End Property

        Public ReadOnly Property Emp_RegTre() As JoinCondition
            Get
                If _Emp_RegTre_J Is Nothing Then
                    _Emp_RegTre_J = TearOff.Emp_RegTre
                End If
                Return _Emp_RegTre_J
            End Get
        End Property

        Public ReadOnly Property Anexos_RegTre() As JoinCondition
            Get
                If _Anexos_RegTre_J Is Nothing Then
                    _Anexos_RegTre_J = TearOff.Anexos_RegTre
                End If
                Return _Anexos_RegTre_J
            End Get
        End Property

        Private _NumSol_RegTre_J As JoinCondition = Nothing
        Private _Instrutor_RegTre_J As JoinCondition = Nothing
        Private _DtInicio_RegTre_J As JoinCondition = Nothing
        Private _DtFim_RegTre_J As JoinCondition = Nothing
        Private _CargaHor_RegTre_J As JoinCondition = Nothing
        Private _Observacao_RegTre_J As JoinCondition = Nothing
        Private _Emp_RegTre_J As JoinCondition = Nothing
        Private _Anexos_RegTre_J As JoinCondition = Nothing
        ''' <summary>
        ''' The JoinParameter taken from the joins list; all conditions and result columns of this
        ''' clause are stored in it.
        ''' </summary>
        Dim _joinparameter As JoinParameter

        ''' <summary>
        ''' Finds or creates the condition for each column by its bare name. This is the same key
        ''' space AddJoinCondition uses when FromJoinClause is Nothing, so both routes share one
        ''' condition per column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumSol_RegTre() As JoinCondition
                Get
                    Dim jClause As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSol_RegTre) Then
                        jClause = Me._clause.JoinConditions(ColumnNames.NumSol_RegTre)
                    Else
                        ' New conditions use Equal and carry the table name RegistroTreinamento as
                        ' their last argument.
                        jClause = New JoinCondition(ColumnNames.NumSol_RegTre, Parameters.NumSol_RegTre, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroTreinamento")
                        Me._clause.AddJoinCondition(jClause)

                    End If

                    Return jClause

                End Get
            End Property

            Public ReadOnly Property Instrutor_RegTre() As JoinCondition
                Get
                    Dim jClause As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Instrutor_RegTre) Then
                        jClause = Me._clause.JoinConditions(ColumnNames.Instrutor_RegTre)
                    Else
                        jClause = New JoinCondition(ColumnNames.Instrutor_RegTre, Parameters.Instrutor_RegTre, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroTreinamento")
                        Me._clause.AddJoinCondition(jClause)

                    End If

                    Return jClause

                End Get
            End Property

            Public ReadOnly Property DtInicio_RegTre() As JoinCondition
                Get
                    Dim jClause As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtInicio_RegTre) Then
                        jClause = Me._clause.JoinConditions(ColumnNames.DtInicio_RegTre)
                    Else
                        jClause = New JoinCondition(ColumnNames.DtInicio_RegTre, Parameters.DtInicio_RegTre, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroTreinamento")
                        Me._clause.AddJoinCondition(jClause)

                    End If

                    Return jClause

                End Get
            End Property

            Public ReadOnly Property DtFim_RegTre() As JoinCondition
                Get
                    Dim jClause As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtFim_RegTre) Then
                        jClause = Me._clause.JoinConditions(ColumnNames.DtFim_RegTre)
                    Else
                        jClause = New JoinCondition(ColumnNames.DtFim_RegTre, Parameters.DtFim_RegTre, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroTreinamento")
                        Me._clause.AddJoinCondition(jClause)

                    End If

                    Return jClause

                End Get
            End Property

            Public ReadOnly Property CargaHor_RegTre() As JoinCondition
                Get
                    Dim jClause As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CargaHor_RegTre) Then
                        jClause = Me._clause.JoinConditions(ColumnNames.CargaHor_RegTre)
                    Else
                        jClause = New JoinCondition(ColumnNames.CargaHor_RegTre, Parameters.CargaHor_RegTre, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroTreinamento")
                        Me._clause.AddJoinCondition(jClause)

                    End If

                    Return jClause

                End Get
            End Property

            Public ReadOnly Property Observacao_RegTre() As JoinCondition
                Get
                    Dim jClause As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Observacao_RegTre) Then
                        jClause = Me._clause.JoinConditions(ColumnNames.Observacao_RegTre)
                    Else
                        jClause = New JoinCondition(ColumnNames.Observacao_RegTre, Parameters.Observacao_RegTre, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroTreinamento")
                        Me._clause.AddJoinCondition(jClause)

                    End If

                    Return jClause

                End Get
            End Property

            Public ReadOnly Property Emp_RegTre() As JoinCondition
                Get
                    Dim jClause As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Emp_RegTre) Then
                        jClause = Me._clause.JoinConditions(ColumnNames.Emp_RegTre)
                    Else
                        jClause = New JoinCondition(ColumnNames.Emp_RegTre, Parameters.Emp_RegTre, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroTreinamento")
                        Me._clause.AddJoinCondition(jClause)

                    End If

                    Return jClause

                End Get
            End Property

            Public ReadOnly Property Anexos_RegTre() As JoinCondition
                Get
                    Dim jClause As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_RegTre) Then
                        jClause = Me._clause.JoinConditions(ColumnNames.Anexos_RegTre)
                    Else
                        jClause = New JoinCondition(ColumnNames.Anexos_RegTre, Parameters.Anexos_RegTre, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "RegistroTreinamento")
                        Me._clause.AddJoinCondition(jClause)

                    End If

                    Return jClause

                End Get
            End Property

            Private _clause As JoinParameter
        End Class


    End Class

    ''' <summary>
    ''' Join parameters exposed by alias. The indexer returns Nothing for an unknown alias, so
    ''' callers check for Nothing before use.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Default ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If (MyBase.Contains(JoinedAlias)) Then
                    ' Each call returns a new wrapper, so its cached properties do not carry over
                    ' between calls. Conditions still persist because they live in the shared
                    ' JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If

            End Get
        End Property
    End Class

End Class
