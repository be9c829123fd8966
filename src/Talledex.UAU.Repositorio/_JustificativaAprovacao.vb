' Maps the JustificativaAprovacao table onto the SqlClientEntity base class, with QuerySource set
' to the table name in the constructor. For each of the six columns it has a typed property, a
' string property that treats the empty string as database null, and a parameter definition. It
' also builds the column's entries for the where, aggregate and join builders. The where and
' aggregate builders register each column's parameter on the entity's Query on first access and
' cache it until reset. The insert, update and delete commands are built from the shared
' Parameters definitions. Insert depends on CreateParameters appending Num_JusAp last so that the
' trailing placeholder returns the identity value.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports System.Text

Partial Public MustInherit Class _JustificativaAprovacao


    Inherits Talledex.UAU.DAL.SqlClientEntity

    Public Sub New()
        ' Every SQL text and where or join registration in this class uses this table name.
        Me.QuerySource = "JustificativaAprovacao"
    End Sub

    Public Overrides Sub AddNew()
        ' Only forwards to the base AddNew.
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean

        ' Nothing is passed because the statement has no parameters.
        Dim parameters As ListDictionary = Nothing

        LoadAll = MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the rows whose primary key equals Num_JusAp and returns the base LoadFromSql result.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_JusAp As Integer) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()

        Dim strWhereClause As String = ""

        parameters.Add(_JustificativaAprovacao.Parameters.Num_JusAp, Num_JusAp)

        ' The SQL begins with the parameter declarations that CriaDeclaracaoParametros builds from
        ' the dictionary, followed by the SELECT.
        Dim strSQL As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' strWhereClause is still empty here, so this ends at "WHERE ". The primary-key condition
        ' is fetched next and appended when the call is made.
        strSQL = strSQL + "SELECT * FROM [" + QuerySource + "] WHERE " + strWhereClause

        strWhereClause = MyBase.GetWherePrimaryKey

        LoadByPrimaryKey = MyBase.LoadFromSql(strSQL + strWhereClause, parameters, UAUADODB.CommandTypeEnum.adCmdText)


    End Function

    ' <summary>
    ' Contains all names of the columns.
    ' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
        ''' <summary>
        ''' Compile-time names of the six columns. They are used by the properties, by the null
        ''' checks and by the where, aggregate and join builders.
        ''' </summary>
        Public Const Num_JusAp As String = "Num_JusAp"
        Public Const NumJustificativaPadrao_JusAp As String = "NumJustificativaPadrao_JusAp"
        Public Const UsuarioCad_JusAp As String = "UsuarioCad_JusAp"
        Public Const Justificativa_JusAP As String = "Justificativa_JusAP"
        Public Const DataCad_JustAp As String = "DataCad_JustAp"
        Public Const TipoJus_JusAP As String = "TipoJus_JusAP"
    End Class

    ' <summary>
    ' Gets an instance of the ColumnNames clasýe populated with the actual column names.
    ' </summary>
    Public Function ColumnNamesCOM() As JustificativaAprovacaoColumnNames

        If _columnNames Is Nothing Then
            _columnNames = New JustificativaAprovacaoColumnNames

        End If

        ColumnNamesCOM = _columnNames

    End Function


    ' <summary>
    ' Represents the column Num_JusAp in the table JustificativaAprovacao.
    ' </summary>
    Public Overridable Property Num_JusAp As Integer

        Get

            ' Each typed property reads or writes the current row through MyBase.GetField, passing
            ' the matching MyFields slot and the column name.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_JusAp, ColumnNames.Num_JusAp))

        End Get

        Set(ByVal Value As Integer)

            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_JusAp, ColumnNames.Num_JusAp), Value)

        End Set

    End Property

    ' <summary>
    ' Represents the column NumJustificativaPadrao_JusAp in the table JustificativaAprovacao.
    ' </summary>
    Public Overridable Property NumJustificativaPadrao_JusAp As Integer

        Get

            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumJustificativaPadrao_JusAp, ColumnNames.NumJustificativaPadrao_JusAp))

        End Get

        Set(ByVal Value As Integer)

            MyBase.SetInteger(MyBase.GetField(Me.fields.NumJustificativaPadrao_JusAp, ColumnNames.NumJustificativaPadrao_JusAp), Value)

        End Set

    End Property

    ' <summary>
    ' Represents the column UsuarioCad_JusAp in the table JustificativaAprovacao.
    ' </summary>
    Public Overridable Property UsuarioCad_JusAp As String

        Get

            Return MyBase.GetString(MyBase.GetField(Me.fields.UsuarioCad_JusAp, ColumnNames.UsuarioCad_JusAp))

        End Get

        Set(ByVal Value As String)

            MyBase.SetString(MyBase.GetField(Me.fields.UsuarioCad_JusAp, ColumnNames.UsuarioCad_JusAp), Value)

        End Set

    End Property

    ' <summary>
    ' Represents the column Justificativa_JusAP in the table JustificativaAprovacao.
    ' </summary>
    Public Overridable Property Justificativa_JusAP As String

        Get

            Return MyBase.GetString(MyBase.GetField(Me.fields.Justificativa_JusAP, ColumnNames.Justificativa_JusAP))

        End Get

        Set(ByVal Value As String)

            MyBase.SetString(MyBase.GetField(Me.fields.Justificativa_JusAP, ColumnNames.Justificativa_JusAP), Value)

        End Set

    End Property

    ' <summary>
    ' Represents the column DataCad_JustAp in the table JustificativaAprovacao.
    ' </summary>
    Public Overridable Property DataCad_JustAp As DateTime

        Get

            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_JustAp, ColumnNames.DataCad_JustAp))

        End Get

        Set(ByVal Value As DateTime)

            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_JustAp, ColumnNames.DataCad_JustAp), Value)

        End Set

    End Property

    ' <summary>
    ' Represents the column TipoJus_JusAP in the table JustificativaAprovacao.
    ' </summary>
    Public Overridable Property TipoJus_JusAP As Byte

        Get

            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoJus_JusAP, ColumnNames.TipoJus_JusAP))

        End Get

        Set(ByVal Value As Byte)

            MyBase.SetByte(MyBase.GetField(Me.fields.TipoJus_JusAP, ColumnNames.TipoJus_JusAP), Value)

        End Set

    End Property

    ''' <summary>
    ''' The s_ properties turn a null column into String.Empty on read. On write, String.Empty sets
    ''' the column to null, and any other text is converted by the base SetXAsString helper and
    ''' stored through the typed property.
    ''' </summary>
    Public Overridable Property s_Num_JusAp As String

        Get

            If MyBase.IsColumnNull(ColumnNames.Num_JusAp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_JusAp, ColumnNames.Num_JusAp))
            End If

        End Get

        Set(ByVal Value As String)

            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_JusAp)
            Else
                ' For example, "15" is converted to an Integer by SetIntegerAsString and assigned
                ' through Num_JusAp.
                Me.Num_JusAp = MyBase.SetIntegerAsString(Value)
            End If

        End Set

    End Property

    Public Overridable Property s_NumJustificativaPadrao_JusAp As String

        Get

            If MyBase.IsColumnNull(ColumnNames.NumJustificativaPadrao_JusAp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumJustificativaPadrao_JusAp, ColumnNames.NumJustificativaPadrao_JusAp))
            End If

        End Get

        Set(ByVal Value As String)

            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumJustificativaPadrao_JusAp)
            Else
                Me.NumJustificativaPadrao_JusAp = MyBase.SetIntegerAsString(Value)
            End If

        End Set

    End Property

    Public Overridable Property s_UsuarioCad_JusAp As String

        Get

            If MyBase.IsColumnNull(ColumnNames.UsuarioCad_JusAp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsuarioCad_JusAp, ColumnNames.UsuarioCad_JusAp))
            End If

        End Get

        Set(ByVal Value As String)

            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsuarioCad_JusAp)
            Else
                Me.UsuarioCad_JusAp = MyBase.SetStringAsString(Value)
            End If

        End Set

    End Property

    Public Overridable Property s_Justificativa_JusAP As String

        Get

            If MyBase.IsColumnNull(ColumnNames.Justificativa_JusAP) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Justificativa_JusAP, ColumnNames.Justificativa_JusAP))
            End If

        End Get

        Set(ByVal Value As String)

            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Justificativa_JusAP)
            Else
                Me.Justificativa_JusAP = MyBase.SetStringAsString(Value)
            End If

        End Set

    End Property

    Public Overridable Property s_DataCad_JustAp As String

        Get

            If MyBase.IsColumnNull(ColumnNames.DataCad_JustAp) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_JustAp, ColumnNames.DataCad_JustAp))
            End If

        End Get

        Set(ByVal Value As String)

            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_JustAp)
            Else
                ' A non-empty value is parsed by SetDateTimeAsString and stored through
                ' DataCad_JustAp, the property that ValidaDadosNotNull checks against the default
                ' date.
                Me.DataCad_JustAp = MyBase.SetDateTimeAsString(Value)
            End If

        End Set

    End Property

    Public Overridable Property s_TipoJus_JusAP As String

        Get

            If MyBase.IsColumnNull(ColumnNames.TipoJus_JusAP) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoJus_JusAP, ColumnNames.TipoJus_JusAP))
            End If

        End Get

        Set(ByVal Value As String)

            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoJus_JusAP)
            Else
                ' Text is converted by SetByteAsString, so the value must fit the Byte property
                ' type, which is sent as TinyInt.
                Me.TipoJus_JusAP = MyBase.SetByteAsString(Value)
            End If

        End Set

    End Property


    ''' <summary>
    ''' Holds one Field slot per column, and each property passes its slot to MyBase.GetField. The
    ''' class has no logic of its own.
    ''' </summary>
    Private Class MyFields
        Public Property Num_JusAp() As UAUADODB.Field
        Public Property NumJustificativaPadrao_JusAp() As UAUADODB.Field
        Public Property UsuarioCad_JusAp() As UAUADODB.Field
        Public Property Justificativa_JusAP() As UAUADODB.Field
        Public Property DataCad_JustAp() As UAUADODB.Field
        Public Property TipoJus_JusAP() As UAUADODB.Field
    End Class


    '*
    '*  WHERE Clause
    '*
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The tear-off helper is created once per WhereClause and shared by all the column
                ' properties below.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Num_JusAp() As WhereParameter
            Get
                ' The first read registers an Equal parameter for the column on the query. Later
                ' reads return that same object, so setting its value twice does not add a second
                ' condition.
                If _Num_JusAp_W Is Nothing Then
                    _Num_JusAp_W = TearOff.Num_JusAp
                End If
                Return _Num_JusAp_W
            End Get
        End Property

        Public ReadOnly Property NumJustificativaPadrao_JusAp() As WhereParameter
            Get
                If _NumJustificativaPadrao_JusAp_W Is Nothing Then
                    _NumJustificativaPadrao_JusAp_W = TearOff.NumJustificativaPadrao_JusAp
                End If
                Return _NumJustificativaPadrao_JusAp_W
            End Get
        End Property

        Public ReadOnly Property UsuarioCad_JusAp() As WhereParameter
            Get
                If _UsuarioCad_JusAp_W Is Nothing Then
                    _UsuarioCad_JusAp_W = TearOff.UsuarioCad_JusAp
                End If
                Return _UsuarioCad_JusAp_W
            End Get
        End Property

        Public ReadOnly Property Justificativa_JusAP() As WhereParameter
            Get
                If _Justificativa_JusAP_W Is Nothing Then
                    _Justificativa_JusAP_W = TearOff.Justificativa_JusAP
                End If
                Return _Justificativa_JusAP_W
            End Get
        End Property

        Public ReadOnly Property DataCad_JustAp() As WhereParameter
            Get
                If _DataCad_JustAp_W Is Nothing Then
                    _DataCad_JustAp_W = TearOff.DataCad_JustAp
                End If
                Return _DataCad_JustAp_W
            End Get
        End Property

        Public ReadOnly Property TipoJus_JusAP() As WhereParameter
            Get
                If _TipoJus_JusAP_W Is Nothing Then
                    _TipoJus_JusAP_W = TearOff.TipoJus_JusAP
                End If
                Return _TipoJus_JusAP_W
            End Get
        End Property

        ''' <summary>
        ''' Clears every cached column parameter and flushes the query's where parameters. After
        ''' this, the next property read registers a fresh condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_JusAp_W = Nothing
            _NumJustificativaPadrao_JusAp_W = Nothing
            _UsuarioCad_JusAp_W = Nothing
            _Justificativa_JusAP_W = Nothing
            _DataCad_JustAp_W = Nothing
            _TipoJus_JusAP_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Per-column cache for the named properties. Nothing means no condition has been
        ''' registered since the last reset.
        ''' </summary>
        Private _Num_JusAp_W As WhereParameter = Nothing
        Private _NumJustificativaPadrao_JusAp_W As WhereParameter = Nothing
        Private _UsuarioCad_JusAp_W As WhereParameter = Nothing
        Private _Justificativa_JusAP_W As WhereParameter = Nothing
        Private _DataCad_JustAp_W As WhereParameter = Nothing
        Private _TipoJus_JusAP_W As WhereParameter = Nothing

        ''' <summary>
        ''' Each property getter here builds a new WhereParameter with Operand.Equal and adds it to
        ''' the query under QuerySource. Reading one twice therefore adds two conditions on the same
        ''' column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter


            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_JusAp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_JusAp, Parameters.Num_JusAp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumJustificativaPadrao_JusAp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumJustificativaPadrao_JusAp, Parameters.NumJustificativaPadrao_JusAp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsuarioCad_JusAp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsuarioCad_JusAp, Parameters.UsuarioCad_JusAp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Justificativa_JusAP() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Justificativa_JusAP, Parameters.Justificativa_JusAP, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_JustAp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_JustAp, Parameters.DataCad_JustAp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoJus_JusAP() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoJus_JusAP, Parameters.TipoJus_JusAP, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on first use and kept for the entity's lifetime, so the cached where parameters
    ''' survive between reads.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    '*
    '*  Aggregate Clasue
    '*
    <System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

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

        Public ReadOnly Property Num_JusAp() As AggregateParameter
            Get
                ' The first read adds the column's aggregate parameter to the query, and later
                ' reads reuse it until AggregateClauseReset.
                If _Num_JusAp_W Is Nothing Then
                    _Num_JusAp_W = TearOff.Num_JusAp
                End If
                Return _Num_JusAp_W
            End Get
        End Property

        Public ReadOnly Property NumJustificativaPadrao_JusAp() As AggregateParameter
            Get
                If _NumJustificativaPadrao_JusAp_W Is Nothing Then
                    _NumJustificativaPadrao_JusAp_W = TearOff.NumJustificativaPadrao_JusAp
                End If
                Return _NumJustificativaPadrao_JusAp_W
            End Get
        End Property

        Public ReadOnly Property UsuarioCad_JusAp() As AggregateParameter
            Get
                If _UsuarioCad_JusAp_W Is Nothing Then
                    _UsuarioCad_JusAp_W = TearOff.UsuarioCad_JusAp
                End If
                Return _UsuarioCad_JusAp_W
            End Get
        End Property

        Public ReadOnly Property Justificativa_JusAP() As AggregateParameter
            Get
                If _Justificativa_JusAP_W Is Nothing Then
                    _Justificativa_JusAP_W = TearOff.Justificativa_JusAP
                End If
                Return _Justificativa_JusAP_W
            End Get
        End Property

        Public ReadOnly Property DataCad_JustAp() As AggregateParameter
            Get
                If _DataCad_JustAp_W Is Nothing Then
                    _DataCad_JustAp_W = TearOff.DataCad_JustAp
                End If
                Return _DataCad_JustAp_W
            End Get
        End Property

        Public ReadOnly Property TipoJus_JusAP() As AggregateParameter
            Get
                If _TipoJus_JusAP_W Is Nothing Then
                    _TipoJus_JusAP_W = TearOff.TipoJus_JusAP
                End If
                Return _TipoJus_JusAP_W
            End Get
        End Property


        ''' <summary>
        ''' Clears every cached aggregate parameter and flushes them from the query, so the next
        ''' read adds a new one.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_JusAp_W = Nothing
            _NumJustificativaPadrao_JusAp_W = Nothing
            _UsuarioCad_JusAp_W = Nothing
            _Justificativa_JusAP_W = Nothing
            _DataCad_JustAp_W = Nothing
            _TipoJus_JusAP_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Num_JusAp_W As AggregateParameter = Nothing
        Private _NumJustificativaPadrao_JusAp_W As AggregateParameter = Nothing
        Private _UsuarioCad_JusAp_W As AggregateParameter = Nothing
        Private _Justificativa_JusAP_W As AggregateParameter = Nothing
        Private _DataCad_JustAp_W As AggregateParameter = Nothing
        Private _TipoJus_JusAP_W As AggregateParameter = Nothing

        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Every read creates and adds another AggregateParameter for the column; only the
            ''' cached properties above prevent duplicates.
            ''' </summary>
            Public ReadOnly Property Num_JusAp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_JusAp, Parameters.Num_JusAp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumJustificativaPadrao_JusAp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumJustificativaPadrao_JusAp, Parameters.NumJustificativaPadrao_JusAp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsuarioCad_JusAp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsuarioCad_JusAp, Parameters.UsuarioCad_JusAp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Justificativa_JusAP() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Justificativa_JusAP, Parameters.Justificativa_JusAP)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_JustAp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_JustAp, Parameters.DataCad_JustAp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoJus_JusAP() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoJus_JusAP, Parameters.TipoJus_JusAP)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created once per entity, so the aggregate caches live as long as the entity does.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property


    ''' <summary>
    ''' Builds "INSERT INTO [table] (cols) VALUES (?,...) SELECT ? = SCOPE_IDENTITY()". The five
    ''' non-key columns come in CreateParameters order, and the identity is returned through the
    ''' Num_JusAp output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        Dim strColumnList, strValueList As StringBuilder
        Dim iParam As UAUADODB.Parameter

        strColumnList = New StringBuilder()
        strValueList = New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        For Each iParam In cmd.Parameters

            ' The identity column is left out of the column and value lists because the database
            ' generates it.
            If iParam.Name <> Parameters.Num_JusAp.Name Then

                strColumnList.Append("[")
                ' The column name comes from the parameter name without "@", so
                ' "@UsuarioCad_JusAp" becomes [UsuarioCad_JusAp].
                strColumnList.Append(iParam.Name.Replace("@", ""))
                strColumnList.Append("],")
                strValueList.Append("?,")
            End If
        Next

        Dim dataParameter As UAUADODB.Parameter = New UAUADODB.Parameter
        ' Marked as output so the final "?" can receive SCOPE_IDENTITY. Because CreateParameters
        ' appends Num_JusAp last, that placeholder binds to it by position.
        cmd.Parameters(Parameters.Num_JusAp.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma from each list. Both lists hold five
        ' entries because every parameter except the key is included.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {QuerySource, strColumnList.ToString(0, strColumnList.Length - 1), strValueList.ToString(0, strValueList.Length - 1), "?"})

        Return cmd

    End Function


    ''' <summary>
    ''' Uses all six parameters from CreateParameters and takes the statement text from the base
    ''' GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function


    ''' <summary>
    ''' The delete binds only the key parameter: the declaration text comes first, then the DELETE
    ''' filtered by the base primary-key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strWhere As StringBuilder = New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.Command

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_JusAp)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

        Return cmd

    End Function


    ''' <summary>
    ''' The order here decides placeholder positions in the insert: five value columns first, then
    ''' Num_JusAp for the output placeholder. Moving the key breaks that binding.
    ''' </summary>
    Private Overloads Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.NumJustificativaPadrao_JusAp)
        cmd.Parameters.Append(Parameters.UsuarioCad_JusAp)
        cmd.Parameters.Append(Parameters.Justificativa_JusAP)
        cmd.Parameters.Append(Parameters.DataCad_JustAp)
        cmd.Parameters.Append(Parameters.TipoJus_JusAP)
        cmd.Parameters.Append(Parameters.Num_JusAp)

    End Sub


    ''' <summary>
    ''' The primary key has exactly one column, Num_JusAp.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Dim str(0) As String
        str(0) = ColumnNames.Num_JusAp
        Return str

    End Function

    ''' <summary>
    ''' Num_JusAp is the identity column, which matches its exclusion from the insert column list.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String

        Return ColumnNames.Num_JusAp

    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index, always starting from the first row. Index
    ''' 0 or less stays on the first row. Index equal to or above RowCount steps to the last
    ''' row: with 3 rows and Index 5, it makes 2 moves and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim i As Integer

        If Index >= Me.RowCount Then

            Me.Rewind()

            For i = 0 To Me.RowCount - 2

                Me.MoveNext()

            Next

        Else

            If Index <= 0 Then

                Me.Rewind()

            Else

                ' For Index 2, the loop below makes two MoveNext calls after the rewind and stops
                ' on the third row.
                Me.Rewind()

                For i = 0 To Index - 1

                    Me.MoveNext()

                Next

            End If

        End If

    End Sub


#Region "Private Variables"
    ''' <summary>
    ''' Filled in lazily by the Where, Aggregate and Joins properties.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' One MyFields per entity, passed to GetField by every typed property.
    ''' </summary>
    Private fields As MyFields = New MyFields

    ''' <summary>
    ''' Filled on the first ColumnNamesCOM call.
    ''' </summary>
    Private _columnNames As JustificativaAprovacaoColumnNames
#End Region


#Region "Properties"
    ''' <summary>
    ''' The first read creates the proxy and hands it to the query with SetJoins. Later reads return
    ''' the same proxy, so joins added through it stay registered.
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
#End Region


    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every read, with the column's SQL type and
    ''' size: Int for the two keys, VarChar 8 and 250 for the texts, DateTime and TinyInt.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Num_JusAp() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_JusAp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumJustificativaPadrao_JusAp() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumJustificativaPadrao_JusAp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsuarioCad_JusAp() As UAUADODB.Parameter
            Get
                ' Size 8 matches the VarChar length of UsuarioCad_JusAp.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsuarioCad_JusAp", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Justificativa_JusAP() As UAUADODB.Parameter
            Get
                ' Size 250 matches the VarChar length of Justificativa_JusAP.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Justificativa_JusAP", System.Data.SqlDbType.VarChar, 250)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_JustAp() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_JustAp", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoJus_JusAP() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoJus_JusAP", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Wraps one JoinParameter from the proxy. Through it, callers add result columns and join
    ''' conditions on this table's columns to that join.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName as String)

            ' Adds a column from the joined table to the query result.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Removes every condition from the join and clears the cached column conditions, so the
        ''' next property read creates them again.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_JusAp_J = Nothing
            _NumJustificativaPadrao_JusAp_J = Nothing
            _UsuarioCad_JusAp_J = Nothing
            _Justificativa_JusAP_J = Nothing
            _DataCad_JustAp_J = Nothing
            _TipoJus_JusAP_J = Nothing

        End Sub

        ''' <summary>
        ''' The new condition is built with the Operand argument, Equal by default.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as UAUADODB.parameter, Optional ByVal Operand As WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
            ' Gets or creates a join condition keyed by column name. An existing condition with
            ' that name is returned unchanged, and then the Operand argument is ignored.
            Dim ColumnName As String

            Dim NewCondition As JoinCondition

            ' With no FromJoinClause the key is the bare column name. Otherwise it is qualified by
            ' the other join's alias, for example "[X].[TipoJus_JusAP]" for alias X and parameter
            ' "@TipoJus_JusAP".
            If (FromJoinClause Is Nothing) Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                NewCondition = _joinparameter.JoinConditions.Item(ColumnName)
            Else
                NewCondition =  New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(NewCondition)
            End If    

            Return NewCondition

        End Function

        Public ReadOnly Property Num_JusAp() As JoinCondition
            Get
                ' Cached per JoinClause instance. The tear-off also looks the condition up by
                ' name, so a new JoinClause over the same join gets the existing condition back.
                If _Num_JusAp_J Is Nothing Then
                    _Num_JusAp_J = TearOff.Num_JusAp
                End If
                Return _Num_JusAp_J
            End Get
        End Property

        Public ReadOnly Property NumJustificativaPadrao_JusAp() As JoinCondition
            Get
                If _NumJustificativaPadrao_JusAp_J Is Nothing Then
                    _NumJustificativaPadrao_JusAp_J = TearOff.NumJustificativaPadrao_JusAp
                End If
                Return _NumJustificativaPadrao_JusAp_J
            End Get
        End Property

        Public ReadOnly Property UsuarioCad_JusAp() As JoinCondition
            Get
                If _UsuarioCad_JusAp_J Is Nothing Then
                    _UsuarioCad_JusAp_J = TearOff.UsuarioCad_JusAp
                End If
                Return _UsuarioCad_JusAp_J
            End Get
        End Property

        Public ReadOnly Property Justificativa_JusAP() As JoinCondition
            Get
                If _Justificativa_JusAP_J Is Nothing Then
                    _Justificativa_JusAP_J = TearOff.Justificativa_JusAP
                End If
                Return _Justificativa_JusAP_J
            End Get
        End Property

        Public ReadOnly Property DataCad_JustAp() As JoinCondition
            Get
                If _DataCad_JustAp_J Is Nothing Then
                    _DataCad_JustAp_J = TearOff.DataCad_JustAp
                End If
                Return _DataCad_JustAp_J
            End Get
        End Property

        Public ReadOnly Property TipoJus_JusAP() As JoinCondition
            Get
                If _TipoJus_JusAP_J Is Nothing Then
                    _TipoJus_JusAP_J = TearOff.TipoJus_JusAP
                End If
                Return _TipoJus_JusAP_J
            End Get
        End Property

        ''' <summary>
        ''' Finds or creates the equality condition for one column in the wrapped JoinParameter,
        ''' keyed by the bare column name and tagged with the table name JustificativaAprovacao.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
                End Sub

            Public ReadOnly Property Num_JusAp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Reusing the condition already stored under the column name means repeated
                    ' reads never add a duplicate condition for the same column.
                    If (_clause.JoinConditions.ContainsKey("Num_JusAp")) Then
                        where = _clause.JoinConditions.Item("Num_JusAp")
                    Else
                        where = New JoinCondition("Num_JusAp", Parameters.Num_JusAp, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaAprovacao")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumJustificativaPadrao_JusAp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("NumJustificativaPadrao_JusAp")) Then
                        where = _clause.JoinConditions.Item("NumJustificativaPadrao_JusAp")
                    Else
                        where = New JoinCondition("NumJustificativaPadrao_JusAp", Parameters.NumJustificativaPadrao_JusAp, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaAprovacao")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsuarioCad_JusAp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("UsuarioCad_JusAp")) Then
                        where = _clause.JoinConditions.Item("UsuarioCad_JusAp")
                    Else
                        where = New JoinCondition("UsuarioCad_JusAp", Parameters.UsuarioCad_JusAp, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaAprovacao")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Justificativa_JusAP() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("Justificativa_JusAP")) Then
                        where = _clause.JoinConditions.Item("Justificativa_JusAP")
                    Else
                        where = New JoinCondition("Justificativa_JusAP", Parameters.Justificativa_JusAP, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaAprovacao")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_JustAp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("DataCad_JustAp")) Then
                        where = _clause.JoinConditions.Item("DataCad_JustAp")
                    Else
                        where = New JoinCondition("DataCad_JustAp", Parameters.DataCad_JustAp, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaAprovacao")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoJus_JusAP() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("TipoJus_JusAP")) Then
                        where = _clause.JoinConditions.Item("TipoJus_JusAP")
                    Else
                        where = New JoinCondition("TipoJus_JusAP", Parameters.TipoJus_JusAP, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaAprovacao")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause As JoinParameter

        End Class

        ''' <summary>
        ''' The join this clause edits. Instances get it from JoinsProxy.Item.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
        Private _Num_JusAp_J As JoinCondition = Nothing
        Private _NumJustificativaPadrao_JusAp_J As JoinCondition = Nothing
        Private _UsuarioCad_JusAp_J As JoinCondition = Nothing
        Private _Justificativa_JusAP_J As JoinCondition = Nothing
        Private _DataCad_JustAp_J As JoinCondition = Nothing
        Private _TipoJus_JusAP_J As JoinCondition = Nothing

    End Class


    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
       Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause over the join registered under JoinedAlias, or Nothing if no
        ''' join uses that alias. Callers must check for Nothing.
        ''' </summary>
        Default Public ReadOnly Property [Item] (ByVal JoinedAlias As String) As JoinClause
            Get
                If (MyBase.Contains(JoinedAlias)) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    ''' <summary>The tables JustificativaAprovacao is joined with, by the name each join is added under.</summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Relations
        Public Const JustificativasPadrao As String = "JustificativasPadrao"
    End Class

#Region "Column Names Class"
''' <summary>
''' A COM-visible copy of the column names. Each property returns the same literal as the matching
''' ColumnNames constant, and ColumnNamesCOM hands out one shared instance.
''' </summary>
<ComClass()> Public Class JustificativaAprovacaoColumnNames

Public ReadOnly Property Num_JusAp() As String
    Get
        ' The literals must stay equal to the ColumnNames constants, because the two classes are
        ' not linked.
        return "Num_JusAp"

    End Get
End Property  

Public ReadOnly Property NumJustificativaPadrao_JusAp() As String
    Get
        return "NumJustificativaPadrao_JusAp"

    End Get
End Property  

Public ReadOnly Property UsuarioCad_JusAp() As String
    Get
        return "UsuarioCad_JusAp"

    End Get
End Property  

Public ReadOnly Property Justificativa_JusAP() As String
    Get
        return "Justificativa_JusAP"

    End Get
End Property  

Public ReadOnly Property DataCad_JustAp() As String
    Get
        return "DataCad_JustAp"

    End Get
End Property  

Public ReadOnly Property TipoJus_JusAP() As String
    Get
        return "TipoJus_JusAP"

    End Get
End Property  

End Class
#End Region
End Class
