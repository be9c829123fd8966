' Maps the EquipamentoProtecao table onto typed properties over a base recordset and builds that
' table's SQL. The constructor sets QuerySource, LoadAll and LoadByPrimaryKey fill the base
' recordset, and the typed and s_ properties read and write the current row through GetField and
' the base conversion helpers. Filters, aggregates and joins are gathered by the nested
' WhereClause, AggregateClause and JoinClause objects, which register their parameters with the
' entity's shared Query, so each reset has to clear both its local caches and that Query. Writes
' start from an EquipamentoProtecaoInfo, pass ValidaDados and reach AddNew, Insert, Alter or
' Delete. GetInfoData copies the current row back into a new info object.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB
Imports UAUADODB.CommandTypeEnum

''' <summary>
''' MustInherit, so callers use a derived type. GetInsertCommand, GetUpdateCommand, GetDeleteCommand
''' and GetPrimaryKeyFields override base hooks with this table's eight columns and its single key
''' column.
''' </summary>
Public MustInherit Class _EquipamentoProtecao
    Inherits SqlClientEntity

#Region "Constructors"
    Public Sub New()
        ' QuerySource has to be set before any load or clause is used. LoadAll, LoadByPrimaryKey,
        ' the insert and delete commands and every where tear-off read it to name the table.
        Me.QuerySource = "EquipamentoProtecao"
    End Sub
#End Region

#Region "Method Section"

    ''' <summary>
    ''' Only forwards to the base. The Overloads AddNew further down that takes an info object calls
    ''' MyBase.AddNew directly, so it does not pass through this override.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes Nothing as the parameter list because the statement has no placeholders. The result
    ''' is whatever Boolean LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Builds one text batch in three parts: the parameter declarations produced from the
    ''' dictionary, then SELECT with the bracketed table name and WHERE, then the base primary-key
    ''' predicate. For a key of "X1" the dictionary holds a single entry, Parameters.CodEqiProtec_ep
    ''' mapped to "X1". The text sent is that declaration prefix followed by SELECT * FROM
    ''' [EquipamentoProtecao] WHERE and the GetWherePrimaryKey text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodEqiProtec_ep As String) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim cmdText As String = ""

        ' The dictionary key is the Parameter object from Parameters, not a name string, so its
        ' "@" name, VarChar type and size of 10 travel with the value.
        parameters.Add(_EquipamentoProtecao.Parameters.CodEqiProtec_ep, CodEqiProtec_ep)

        Dim sqlText As String
        sqlText = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' cmdText is still empty at this point, so sqlText ends right after WHERE. The key
        ' predicate is joined on only in the LoadFromSql call below, after GetWherePrimaryKey has
        ' filled cmdText.
        sqlText = sqlText + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + cmdText

        ' Append whereclause from base 
        cmdText = MyBase.GetWherePrimaryKey

        Return MyBase.LoadFromSql(sqlText + cmdText, parameters, CommandTypeEnum.adCmdText)

    End Function

    Private _columnNamesCOM As EquipamentoProtecaoColumnNames
    ''' <summary>
    ''' Created on the first call and reused afterwards, so every caller of ColumnNamesCOM shares
    ''' one EquipamentoProtecaoColumnNames instance per entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As EquipamentoProtecaoColumnNames
        If (_columnNamesCOM Is Nothing) Then
            _columnNamesCOM = New EquipamentoProtecaoColumnNames()
        End If
        Return _columnNamesCOM
    End Function

#End Region

#Region "Intellisense Helpers"

    ' ======================================================================================================================================================================
    Public Overridable Property CodEqiProtec_ep() As String
        Get
            ' Each typed property passes its slot in the shared fields object, together with the
            ' literal column name, to GetField, then converts the value with the base Get or Set
            ' helper for its type. The literal repeats the ColumnNames constant and has to change
            ' along with it.
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodEqiProtec_ep, "CodEqiProtec_ep"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodEqiProtec_ep, "CodEqiProtec_ep"), Value)
        End Set
    End Property

    Public Overridable Property CertAprov_ep() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CertAprov_ep, "CertAprov_ep"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CertAprov_ep, "CertAprov_ep"), Value)
        End Set
    End Property

    Public Overridable Property CertRegFab_ep() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CertRegFab_ep, "CertRegFab_ep"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CertRegFab_ep, "CertRegFab_ep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches the TinyInt type declared in Parameters.UsoEquip_ep, so stored values are
    ''' limited to 0 through 255.
    ''' </summary>
    Public Overridable Property UsoEquip_ep() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.UsoEquip_ep, "UsoEquip_ep"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.UsoEquip_ep, "UsoEquip_ep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer matches the Int type of Parameters.Validade_ep.
    ''' </summary>
    Public Overridable Property Validade_ep() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Validade_ep, "Validade_ep"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Validade_ep, "Validade_ep"), Value)
        End Set
    End Property

    Public Overridable Property Observacao_ep() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Observacao_ep, "Observacao_ep"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Observacao_ep, "Observacao_ep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime matches the DateTime parameter of the same name. ValidaDadosNotNull also checks
    ''' this column before AddNew, Insert or Alter proceed.
    ''' </summary>
    Public Overridable Property DataAlt_ep() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_ep, "DataAlt_ep"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_ep, "DataAlt_ep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Holds a string whose parameter is VarChar of size 8. ValidaDadosNotNull rejects an info
    ''' object whose UsrAlt_ep is Nothing.
    ''' </summary>
    Public Overridable Property UsrAlt_ep() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_ep, "UsrAlt_ep"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_ep, "UsrAlt_ep"), Value)
        End Set
    End Property


    ' ======================================================================================================================================================================
    Public Overridable Property s_CodEqiProtec_ep() As String
        Get
            ' In the s_ properties, NULL and the empty string stand for the same thing. A NULL
            ' column reads as String.Empty instead of going to the typed getter, and assigning
            ' String.Empty stores NULL. As a result, a string column can't be given an empty
            ' string through this path.
            If MyBase.IsColumnNull("CodEqiProtec_ep") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodEqiProtec_ep, "CodEqiProtec_ep"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' here also sets the column to NULL rather than reaching SetStringAsString.
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodEqiProtec_ep")
            Else
                ' Non-empty text is converted by SetStringAsString and then stored through the
                ' typed CodEqiProtec_ep setter, so both routes end in the same GetField slot.
                Me.CodEqiProtec_ep = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CertAprov_ep() As String
        Get
            ' Same NULL-to-empty mapping as s_CodEqiProtec_ep. Reading a NULL CertAprov_ep gives
            ' "" instead of passing NULL to GetStringAsString.
            If MyBase.IsColumnNull("CertAprov_ep") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CertAprov_ep, "CertAprov_ep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CertAprov_ep")
            Else
                Me.CertAprov_ep = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CertRegFab_ep() As String
        Get
            ' Same NULL-to-empty mapping. Callers that need to tell NULL apart from a stored value
            ' use IsColumnNull("CertRegFab_ep") rather than this text.
            If MyBase.IsColumnNull("CertRegFab_ep") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CertRegFab_ep, "CertRegFab_ep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CertRegFab_ep")
            Else
                Me.CertRegFab_ep = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsoEquip_ep() As String
        Get
            ' A NULL UsoEquip_ep reads as "". Otherwise GetByteAsString turns the stored byte into
            ' text.
            If MyBase.IsColumnNull("UsoEquip_ep") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.UsoEquip_ep, "UsoEquip_ep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsoEquip_ep")
            Else
                ' Assigning "3" converts through SetByteAsString and stores byte 3 through the
                ' typed UsoEquip_ep setter. Assigning "" or Nothing stores NULL instead.
                Me.UsoEquip_ep = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Validade_ep() As String
        Get
            ' Reading a NULL Validade_ep gives "" rather than "0", so through this property a
            ' missing value and zero stay distinguishable.
            If MyBase.IsColumnNull("Validade_ep") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Validade_ep, "Validade_ep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Validade_ep")
            Else
                ' Text such as "30" is converted by SetIntegerAsString and stored as the Integer
                ' 30 through the typed setter. An empty string clears the column to NULL.
                Me.Validade_ep = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Observacao_ep() As String
        Get
            ' Same NULL-to-empty mapping as the other string columns. A NULL Observacao_ep reads
            ' as "".
            If MyBase.IsColumnNull("Observacao_ep") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Observacao_ep, "Observacao_ep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Observacao_ep")
            Else
                Me.Observacao_ep = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_ep() As String
        Get
            ' A NULL DataAlt_ep reads as "" instead of going through GetDateTimeAsString, so no
            ' default date is produced for a missing value.
            If MyBase.IsColumnNull("DataAlt_ep") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_ep, "DataAlt_ep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAlt_ep")
            Else
                ' Non-empty text is converted by SetDateTimeAsString before the DateTime setter
                ' runs. An empty string clears the column to NULL.
                Me.DataAlt_ep = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_ep() As String
        Get
            ' Same NULL-to-empty mapping. A NULL UsrAlt_ep reads as "".
            If MyBase.IsColumnNull("UsrAlt_ep") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_ep, "UsrAlt_ep"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrAlt_ep")
            Else
                ' Non-empty text goes through SetStringAsString and then the typed UsrAlt_ep
                ' setter.
                Me.UsrAlt_ep = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created on first use and kept in _whereClause, so every access returns the same clause
    ''' object and the same cached parameters until WhereClauseReset runs.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Created on first use and kept in _aggregateClause, so aggregate parameters cached inside it
    ''' survive until AggregateClauseReset runs.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing

#End Region

#Region "Where Clause"

    ''' <summary>
    ''' There are two routes to each column. Reading Where.Validade_ep twice registers a single
    ''' condition, because the plain properties cache the first WhereParameter. Reading
    ''' Where.TearOff.Validade_ep twice registers two conditions, which is how two bounds on the
    ''' same column are expressed.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            ' Kept as BusinessEntity; the tear-off reaches the entity's Query and QuerySource
            ' through this field.
            Me._entity = entity
        End Sub

#Region "TearOff's class"

        ''' <summary>
        ''' Its properties have no cache: every read constructs and registers a new WhereParameter.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodEqiProtec_ep() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Each read builds a new parameter with Equal as its starting operand and
                    ' registers it with the Query under QuerySource before returning it. Any later
                    ' change the caller makes to the operand or value is made on an object already
                    ' in the query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEqiProtec_ep, Parameters.CodEqiProtec_ep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CertAprov_ep() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CertAprov_ep, Parameters.CertAprov_ep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CertRegFab_ep() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CertRegFab_ep, Parameters.CertRegFab_ep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsoEquip_ep() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsoEquip_ep, Parameters.UsoEquip_ep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Validade_ep() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Validade_ep, Parameters.Validade_ep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_ep() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Observacao_ep, Parameters.Observacao_ep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_ep() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_ep, Parameters.DataAlt_ep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ep() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_ep, Parameters.UsrAlt_ep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region	' TearOff's class

        ''' <summary>
        ''' One tear-off per clause, created on first use and shared by all the cached column
        ''' properties below.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "Where Clause Implementation"

        ''' <summary>
        ''' Only the first read goes through TearOff and therefore registers a condition. Later
        ''' reads return the cached object, so repeated access does not add duplicates.
        ''' </summary>
        Public ReadOnly Property CodEqiProtec_ep() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodEqiProtec_ep_W Is Nothing Then
                    _CodEqiProtec_ep_W = TearOff.CodEqiProtec_ep
                End If
                Return _CodEqiProtec_ep_W
            End Get
        End Property

        Public ReadOnly Property CertAprov_ep() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CertAprov_ep_W Is Nothing Then
                    _CertAprov_ep_W = TearOff.CertAprov_ep
                End If
                Return _CertAprov_ep_W
            End Get
        End Property

        Public ReadOnly Property CertRegFab_ep() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CertRegFab_ep_W Is Nothing Then
                    _CertRegFab_ep_W = TearOff.CertRegFab_ep
                End If
                Return _CertRegFab_ep_W
            End Get
        End Property

        Public ReadOnly Property UsoEquip_ep() As Talledex.UAU.DAL.WhereParameter
            Get
                If _UsoEquip_ep_W Is Nothing Then
                    _UsoEquip_ep_W = TearOff.UsoEquip_ep
                End If
                Return _UsoEquip_ep_W
            End Get
        End Property

        Public ReadOnly Property Validade_ep() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Validade_ep_W Is Nothing Then
                    _Validade_ep_W = TearOff.Validade_ep
                End If
                Return _Validade_ep_W
            End Get
        End Property

        Public ReadOnly Property Observacao_ep() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Observacao_ep_W Is Nothing Then
                    _Observacao_ep_W = TearOff.Observacao_ep
                End If
                Return _Observacao_ep_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_ep() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataAlt_ep_W Is Nothing Then
                    _DataAlt_ep_W = TearOff.DataAlt_ep
                End If
                Return _DataAlt_ep_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ep() As Talledex.UAU.DAL.WhereParameter
            Get
                If _UsrAlt_ep_W Is Nothing Then
                    _UsrAlt_ep_W = TearOff.UsrAlt_ep
                End If
                Return _UsrAlt_ep_W
            End Get
        End Property


        ''' <summary>
        ''' One cache slot per column. All eight are cleared together by WhereClauseReset.
        ''' </summary>
        Private _CodEqiProtec_ep_W As WhereParameter = Nothing
        Private _CertAprov_ep_W As WhereParameter = Nothing
        Private _CertRegFab_ep_W As WhereParameter = Nothing
        Private _UsoEquip_ep_W As WhereParameter = Nothing
        Private _Validade_ep_W As WhereParameter = Nothing
        Private _Observacao_ep_W As WhereParameter = Nothing
        Private _DataAlt_ep_W As WhereParameter = Nothing
        Private _UsrAlt_ep_W As WhereParameter = Nothing

        ''' <summary>
        ''' Resets the cache slots and the Query's where list together. Clearing only the slots
        ''' would leave old conditions in the query. Flushing only the query would leave these
        ''' properties returning parameters that are no longer registered. After the reset, the next
        ''' property read registers a new parameter.
        ''' </summary>
        Public Sub WhereClauseReset()

            _CodEqiProtec_ep_W = Nothing
            _CertAprov_ep_W = Nothing
            _CertRegFab_ep_W = Nothing
            _UsoEquip_ep_W = Nothing
            _Validade_ep_W = Nothing
            _Observacao_ep_W = Nothing
            _DataAlt_ep_W = Nothing
            _UsrAlt_ep_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

#End Region	' Where Clause Implementation

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region	' Where Clause

#Region "Aggregate Clause"
    ''' <summary>
    ''' Follows the same cached-versus-tear-off pattern as WhereClause, but it fills the Query's
    ''' aggregate list instead of its where list.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "AggregateParameter TearOff's"
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property CodEqiProtec_ep() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Unlike the where tear-off, registration passes no table name and the
                    ' parameter carries no operand. Each read adds one more aggregate parameter to
                    ' the Query.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEqiProtec_ep, Parameters.CodEqiProtec_ep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CertAprov_ep() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CertAprov_ep, Parameters.CertAprov_ep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CertRegFab_ep() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CertRegFab_ep, Parameters.CertRegFab_ep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsoEquip_ep() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsoEquip_ep, Parameters.UsoEquip_ep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Validade_ep() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Validade_ep, Parameters.Validade_ep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_ep() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_ep, Parameters.Observacao_ep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_ep() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_ep, Parameters.DataAlt_ep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ep() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_ep, Parameters.UsrAlt_ep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region	' AggregateParameter TearOff's

        ''' <summary>
        ''' A single tear-off per clause, created on first use.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter Properties"

        ''' <summary>
        ''' The first read registers through TearOff; later reads return the cached aggregate, so
        ''' reading the same column property twice adds it to the query once.
        ''' </summary>
        Public ReadOnly Property CodEqiProtec_ep() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _CodEqiProtec_ep_W Is Nothing Then
                    _CodEqiProtec_ep_W = TearOff.CodEqiProtec_ep
                End If
                Return _CodEqiProtec_ep_W
            End Get
        End Property

        Public ReadOnly Property CertAprov_ep() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _CertAprov_ep_W Is Nothing Then
                    _CertAprov_ep_W = TearOff.CertAprov_ep
                End If
                Return _CertAprov_ep_W
            End Get
        End Property

        Public ReadOnly Property CertRegFab_ep() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _CertRegFab_ep_W Is Nothing Then
                    _CertRegFab_ep_W = TearOff.CertRegFab_ep
                End If
                Return _CertRegFab_ep_W
            End Get
        End Property

        Public ReadOnly Property UsoEquip_ep() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _UsoEquip_ep_W Is Nothing Then
                    _UsoEquip_ep_W = TearOff.UsoEquip_ep
                End If
                Return _UsoEquip_ep_W
            End Get
        End Property

        Public ReadOnly Property Validade_ep() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Validade_ep_W Is Nothing Then
                    _Validade_ep_W = TearOff.Validade_ep
                End If
                Return _Validade_ep_W
            End Get
        End Property

        Public ReadOnly Property Observacao_ep() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Observacao_ep_W Is Nothing Then
                    _Observacao_ep_W = TearOff.Observacao_ep
                End If
                Return _Observacao_ep_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_ep() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _DataAlt_ep_W Is Nothing Then
                    _DataAlt_ep_W = TearOff.DataAlt_ep
                End If
                Return _DataAlt_ep_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ep() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _UsrAlt_ep_W Is Nothing Then
                    _UsrAlt_ep_W = TearOff.UsrAlt_ep
                End If
                Return _UsrAlt_ep_W
            End Get
        End Property


        ''' <summary>
        ''' Per-column caches, all cleared by AggregateClauseReset.
        ''' </summary>
        Private _CodEqiProtec_ep_W As AggregateParameter = Nothing
        Private _CertAprov_ep_W As AggregateParameter = Nothing
        Private _CertRegFab_ep_W As AggregateParameter = Nothing
        Private _UsoEquip_ep_W As AggregateParameter = Nothing
        Private _Validade_ep_W As AggregateParameter = Nothing
        Private _Observacao_ep_W As AggregateParameter = Nothing
        Private _DataAlt_ep_W As AggregateParameter = Nothing
        Private _UsrAlt_ep_W As AggregateParameter = Nothing
#End Region

        ''' <summary>
        ''' Clears the caches and flushes the Query's aggregate parameters in one step, for the same
        ''' reason as WhereClauseReset: the cache and the query have to agree on which parameters
        ''' exist.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _CodEqiProtec_ep_W = Nothing
            _CertAprov_ep_W = Nothing
            _CertRegFab_ep_W = Nothing
            _UsoEquip_ep_W = Nothing
            _Validade_ep_W = Nothing
            _Observacao_ep_W = Nothing
            _DataAlt_ep_W = Nothing
            _UsrAlt_ep_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region	' Aggregate Clause

#Region "Fields Collection"
    ''' <summary>
    ''' Private holder with one UAUADODB.Field slot per column. The single instance in the fields
    ''' member is what every typed property hands to GetField.
    ''' </summary>
    Private Class MyFields

        Public Property CodEqiProtec_ep() As UAUADODB.Field
            Get
                Return _CodEqiProtec_ep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodEqiProtec_ep = Value
            End Set
        End Property

        Public Property CertAprov_ep() As UAUADODB.Field
            Get
                Return _CertAprov_ep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CertAprov_ep = Value
            End Set
        End Property

        Public Property CertRegFab_ep() As UAUADODB.Field
            Get
                Return _CertRegFab_ep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CertRegFab_ep = Value
            End Set
        End Property

        Public Property UsoEquip_ep() As UAUADODB.Field
            Get
                Return _UsoEquip_ep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsoEquip_ep = Value
            End Set
        End Property

        Public Property Validade_ep() As UAUADODB.Field
            Get
                Return _Validade_ep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Validade_ep = Value
            End Set
        End Property

        Public Property Observacao_ep() As UAUADODB.Field
            Get
                Return _Observacao_ep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Observacao_ep = Value
            End Set
        End Property

        Public Property DataAlt_ep() As UAUADODB.Field
            Get
                Return _DataAlt_ep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataAlt_ep = Value
            End Set
        End Property

        Public Property UsrAlt_ep() As UAUADODB.Field
            Get
                Return _UsrAlt_ep
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrAlt_ep = Value
            End Set
        End Property

        Private _CodEqiProtec_ep As UAUADODB.Field
        Private _CertAprov_ep As UAUADODB.Field
        Private _CertRegFab_ep As UAUADODB.Field
        Private _UsoEquip_ep As UAUADODB.Field
        Private _Validade_ep As UAUADODB.Field
        Private _Observacao_ep As UAUADODB.Field
        Private _DataAlt_ep As UAUADODB.Field
        Private _UsrAlt_ep As UAUADODB.Field
    End Class
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each shared property returns the result of its own CriaADODBAParameter call, with an
    ''' "@"-prefixed name, an SqlDbType and a size. GetInsertCommand and AddJoinCondition recover
    ''' column names by removing "@", so each parameter name must equal its column name with "@" in
    ''' front.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property CodEqiProtec_ep() As UAUADODB.Parameter
            Get
                ' Key column, VarChar of size 10. LoadByPrimaryKey, GetDeleteCommand and
                ' CreateParameters all use this property.
                Return CriaADODBAParameter("@CodEqiProtec_ep", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property CertAprov_ep() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@CertAprov_ep", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property CertRegFab_ep() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@CertRegFab_ep", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property UsoEquip_ep() As UAUADODB.Parameter
            Get
                ' Size 0 for TinyInt, as for the other fixed-width types Int and DateTime. The
                ' VarChar columns carry sizes of 10, 20, 20, 255 and 8.
                Return CriaADODBAParameter("@UsoEquip_ep", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Validade_ep() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@Validade_ep", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Observacao_ep() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@Observacao_ep", System.Data.SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_ep() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@DataAlt_ep", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_ep() As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@UsrAlt_ep", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames COM"
    ''' <summary>
    ''' Instance properties returning the same text as the ColumnNames constants, marked ComClass so
    ''' the names can be reached through COM. The two lists have to be edited together.
    ''' </summary>
    <ComClass()> _
    Public Class EquipamentoProtecaoColumnNames

        Public ReadOnly Property CodEqiProtec_ep() As String
            Get
                Return "CodEqiProtec_ep"
            End Get
        End Property

        Public ReadOnly Property CertAprov_ep() As String
            Get
                Return "CertAprov_ep"
            End Get
        End Property

        Public ReadOnly Property CertRegFab_ep() As String
            Get
                Return "CertRegFab_ep"
            End Get
        End Property

        Public ReadOnly Property UsoEquip_ep() As String
            Get
                Return "UsoEquip_ep"
            End Get
        End Property

        Public ReadOnly Property Validade_ep() As String
            Get
                Return "Validade_ep"
            End Get
        End Property

        Public ReadOnly Property Observacao_ep() As String
            Get
                Return "Observacao_ep"
            End Get
        End Property

        Public ReadOnly Property DataAlt_ep() As String
            Get
                Return "DataAlt_ep"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ep() As String
            Get
                Return "UsrAlt_ep"
            End Get
        End Property

    End Class
#End Region

#Region "Sql Methods"
    ''' <summary>
    ''' Constants used by the where and aggregate tear-offs to name columns. The class is marked
    ''' ComVisible(False), unlike EquipamentoProtecaoColumnNames.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const CodEqiProtec_ep As String = "CodEqiProtec_ep"
        Public Const CertAprov_ep As String = "CertAprov_ep"
        Public Const CertRegFab_ep As String = "CertRegFab_ep"
        Public Const UsoEquip_ep As String = "UsoEquip_ep"
        Public Const Validade_ep As String = "Validade_ep"
        Public Const Observacao_ep As String = "Observacao_ep"
        Public Const DataAlt_ep As String = "DataAlt_ep"
        Public Const UsrAlt_ep As String = "UsrAlt_ep"

    End Class
#End Region

#Region "SQL Properties"

    ''' <summary>
    ''' Produces INSERT INTO [EquipamentoProtecao] with a bracketed column list and one positional
    ''' placeholder per column, bound to the eight parameters in the order CreateParameters appends
    ''' them.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmdFields As New StringBuilder
        Dim cmdValues As New StringBuilder

        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' Each column name is the parameter name with "@" removed, and each gets one "?"
        ' placeholder. Because columns and placeholders come from the same loop, they stay in the
        ' same order as the bound parameters.
        For Each param As Parameter In cmd.Parameters
            cmdFields.Append("[")
            cmdFields.Append(param.Name.Replace("@", ""))
            cmdFields.Append("],")
            cmdValues.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from each builder. With eight
        ' parameters this gives ([CodEqiProtec_ep],...,[UsrAlt_ep]) VALUES (?,?,?,?,?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, cmdFields.ToString(0, cmdFields.Length - 1), cmdValues.ToString(0, cmdValues.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same eight parameters as the insert. The statement text comes from the base
    ''' GetSQLUpdate, which receives the populated parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlWhere As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the key parameter is appended, so the delete binds a single value. The declaration
        ' prefix is generated from the command's parameter collection, and the DELETE text is then
        ' appended to it with +=.
        cmd.Parameters.Append(_EquipamentoProtecao.Parameters.CodEqiProtec_ep)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        With cmd

            .CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        End With

        Return cmd

    End Function

    ''' <summary>
    ''' This order is the column order of the INSERT text and the parameter order that GetSQLUpdate
    ''' receives. Adding a column means adding it here and also in Parameters, ColumnNames,
    ''' EquipamentoProtecaoColumnNames, MyFields and the properties.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(_EquipamentoProtecao.Parameters.CodEqiProtec_ep)
        cmd.Parameters.Append(_EquipamentoProtecao.Parameters.CertAprov_ep)
        cmd.Parameters.Append(_EquipamentoProtecao.Parameters.CertRegFab_ep)
        cmd.Parameters.Append(_EquipamentoProtecao.Parameters.UsoEquip_ep)
        cmd.Parameters.Append(_EquipamentoProtecao.Parameters.Validade_ep)
        cmd.Parameters.Append(_EquipamentoProtecao.Parameters.Observacao_ep)
        cmd.Parameters.Append(_EquipamentoProtecao.Parameters.DataAlt_ep)
        cmd.Parameters.Append(_EquipamentoProtecao.Parameters.UsrAlt_ep)
    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The key is this one column. LoadByPrimaryKey and GetDeleteCommand bind only the
        ' CodEqiProtec_ep parameter, so all three have to agree if the key changes.
        Return New String() {"CodEqiProtec_ep"}
    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and then stepping Index times, so the cost grows with
    ''' Index. For example, with RowCount 5, Item(2) makes two MoveNext calls and lands on the
    ''' third row. Index 0 or a negative index leaves the cursor on the first row. Index 5 or
    ''' more makes four MoveNext calls, to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        If Index < MyBase.RowCount Then
            If Index > 0 Then
                MyBase.Rewind()
                For i = 0 To Index - 1
                    MyBase.MoveNext()
                Next i
            Else
                MyBase.Rewind()
            End If
        Else
            MyBase.Rewind()
            ' With RowCount 0, every index lands in this branch, and the loop bounds 0 to -2 run
            ' no steps, leaving only the Rewind.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next i
        End If
    End Sub

#End Region

#Region "Joins"

    ''' <summary>
    ''' On first access the proxy is created and handed to Query.SetJoins exactly once. Later reads
    ''' return that same registered proxy, so joins added through it are the ones the query sees.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (Me._joins Is Nothing) Then
                Me._joins = New JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Wraps one JoinParameter. The conditions live in that JoinParameter, while the JCClass caches
    ''' live only in this wrapper object. Because JoinsProxy creates a new wrapper on every indexer
    ''' read, those caches last only as long as the caller keeps the same JoinClause.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Both result-column methods pass straight through to the wrapped JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary of conditions and every JCClass cache together. This keeps the
        ''' cached properties from returning conditions that are no longer in the JoinParameter.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me.JCClass_CodEqiProtec_ep = Nothing
            Me.JCClass_CertAprov_ep = Nothing
            Me.JCClass_CertRegFab_ep = Nothing
            Me.JCClass_UsoEquip_ep = Nothing
            Me.JCClass_Validade_ep = Nothing
            Me.JCClass_Observacao_ep = Nothing
            Me.JCClass_DataAlt_ep = Nothing
            Me.JCClass_UsrAlt_ep = Nothing
        End Sub

        ''' <summary>
        ''' The dictionary key is built from ColumnParameter's name without "@". With FromJoinClause
        ''' Nothing and Parameters.CodEqiProtec_ep, the key is CodEqiProtec_ep. With a clause
        ''' aliased E, the key is [E].[CodEqiProtec_ep]. One condition exists per key.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, _
                          Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim jc As JoinCondition
            Dim sFrom As String

            If (FromJoinClause Is Nothing) Then
                sFrom = ColumnParameter.Name.Replace("@", "")
            Else
                sFrom = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' When the key already exists, the stored condition is returned as it is, and the
            ' Operand argument is not applied to it.
            If (Me._joinparameter.JoinConditions.ContainsKey(sFrom)) Then
                jc = Me._joinparameter.JoinConditions.Item(sFrom)
            Else
                ' New conditions passed to AddJoinCondition start with an empty third argument and
                ' Nothing as the table argument. The tear-off properties pass the table name there
                ' instead.
                jc = New JoinCondition(sFrom, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function


        ''' <summary>
        ''' Each property looks its column up in JoinConditions before creating anything. Unlike the
        ''' where tear-off, repeated reads therefore return the same condition instead of adding
        ''' another.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter
            Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodEqiProtec_ep() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodEqiProtec_ep") Then
                        jc = Me._clause.JoinConditions.Item("CodEqiProtec_ep")
                    Else
                        ' The key is the bare column name, so this is the same entry
                        ' AddJoinCondition finds or creates when FromJoinClause is Nothing and the
                        ' parameter is Parameters.CodEqiProtec_ep.
                        jc = New JoinCondition("CodEqiProtec_ep", Parameters.CodEqiProtec_ep, "", WhereParameter.Operand.Equal, False, Nothing, "EquipamentoProtecao")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property CertAprov_ep() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CertAprov_ep") Then
                        jc = Me._clause.JoinConditions.Item("CertAprov_ep")
                    Else
                        jc = New JoinCondition("CertAprov_ep", Parameters.CertAprov_ep, "", WhereParameter.Operand.Equal, False, Nothing, "EquipamentoProtecao")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property CertRegFab_ep() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CertRegFab_ep") Then
                        jc = Me._clause.JoinConditions.Item("CertRegFab_ep")
                    Else
                        jc = New JoinCondition("CertRegFab_ep", Parameters.CertRegFab_ep, "", WhereParameter.Operand.Equal, False, Nothing, "EquipamentoProtecao")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property UsoEquip_ep() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsoEquip_ep") Then
                        jc = Me._clause.JoinConditions.Item("UsoEquip_ep")
                    Else
                        jc = New JoinCondition("UsoEquip_ep", Parameters.UsoEquip_ep, "", WhereParameter.Operand.Equal, False, Nothing, "EquipamentoProtecao")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Validade_ep() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Validade_ep") Then
                        jc = Me._clause.JoinConditions.Item("Validade_ep")
                    Else
                        jc = New JoinCondition("Validade_ep", Parameters.Validade_ep, "", WhereParameter.Operand.Equal, False, Nothing, "EquipamentoProtecao")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Observacao_ep() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Observacao_ep") Then
                        jc = Me._clause.JoinConditions.Item("Observacao_ep")
                    Else
                        jc = New JoinCondition("Observacao_ep", Parameters.Observacao_ep, "", WhereParameter.Operand.Equal, False, Nothing, "EquipamentoProtecao")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property DataAlt_ep() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataAlt_ep") Then
                        jc = Me._clause.JoinConditions.Item("DataAlt_ep")
                    Else
                        jc = New JoinCondition("DataAlt_ep", Parameters.DataAlt_ep, "", WhereParameter.Operand.Equal, False, Nothing, "EquipamentoProtecao")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ep() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrAlt_ep") Then
                        jc = Me._clause.JoinConditions.Item("UsrAlt_ep")
                    Else
                        jc = New JoinCondition("UsrAlt_ep", Parameters.UsrAlt_ep, "", WhereParameter.Operand.Equal, False, Nothing, "EquipamentoProtecao")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Built from this clause's JoinParameter, not from the clause itself, so its lookups and
        ''' additions go straight to the shared condition dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Caches the condition from the first read. Since the tear-off already deduplicates by
        ''' key, the cache only saves the dictionary lookup.
        ''' </summary>
        Public ReadOnly Property CodEqiProtec_ep() As JoinCondition
            Get
                If JCClass_CodEqiProtec_ep Is Nothing Then
                    JCClass_CodEqiProtec_ep = TearOff.CodEqiProtec_ep
                End If
                Return JCClass_CodEqiProtec_ep
            End Get
        End Property

        Public ReadOnly Property CertAprov_ep() As JoinCondition
            Get
                If JCClass_CertAprov_ep Is Nothing Then
                    JCClass_CertAprov_ep = TearOff.CertAprov_ep
                End If
                Return JCClass_CertAprov_ep
            End Get
        End Property

        Public ReadOnly Property CertRegFab_ep() As JoinCondition
            Get
                If JCClass_CertRegFab_ep Is Nothing Then
                    JCClass_CertRegFab_ep = TearOff.CertRegFab_ep
                End If
                Return JCClass_CertRegFab_ep
            End Get
        End Property

        Public ReadOnly Property UsoEquip_ep() As JoinCondition
            Get
                If JCClass_UsoEquip_ep Is Nothing Then
                    JCClass_UsoEquip_ep = TearOff.UsoEquip_ep
                End If
                Return JCClass_UsoEquip_ep
            End Get
        End Property

        Public ReadOnly Property Validade_ep() As JoinCondition
            Get
                If JCClass_Validade_ep Is Nothing Then
                    JCClass_Validade_ep = TearOff.Validade_ep
                End If
                Return JCClass_Validade_ep
            End Get
        End Property

        Public ReadOnly Property Observacao_ep() As JoinCondition
            Get
                If JCClass_Observacao_ep Is Nothing Then
                    JCClass_Observacao_ep = TearOff.Observacao_ep
                End If
                Return JCClass_Observacao_ep
            End Get
        End Property

        Public ReadOnly Property DataAlt_ep() As JoinCondition
            Get
                If JCClass_DataAlt_ep Is Nothing Then
                    JCClass_DataAlt_ep = TearOff.DataAlt_ep
                End If
                Return JCClass_DataAlt_ep
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ep() As JoinCondition
            Get
                If JCClass_UsrAlt_ep Is Nothing Then
                    JCClass_UsrAlt_ep = TearOff.UsrAlt_ep
                End If
                Return JCClass_UsrAlt_ep
            End Get
        End Property


        ''' <summary>
        ''' Cleared by ClearJoinConditions together with the JoinParameter's conditions.
        ''' </summary>
        Private JCClass_CodEqiProtec_ep As JoinCondition = Nothing
        Private JCClass_CertAprov_ep As JoinCondition = Nothing
        Private JCClass_CertRegFab_ep As JoinCondition = Nothing
        Private JCClass_UsoEquip_ep As JoinCondition = Nothing
        Private JCClass_Validade_ep As JoinCondition = Nothing
        Private JCClass_Observacao_ep As JoinCondition = Nothing
        Private JCClass_DataAlt_ep As JoinCondition = Nothing
        Private JCClass_UsrAlt_ep As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' A list of join parameters indexed by the joined alias.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public ReadOnly Property Items( _
             ByVal JoinedAlias As String) As JoinClause
            Get
                ' An unknown alias returns Nothing, so callers have to check before calling
                ' AddResultColumn or the column properties. A known alias gets a new JoinClause on
                ' every read.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region

#Region "Validações"

    ''' <summary>
    ''' The Catch rethrows with a bare Throw, which keeps the original stack trace, so callers see
    ''' the exception raised in ValidaDadosNotNull.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEquipamentoProtecaoInfo As EquipamentoProtecaoInfo)
        Try
            ValidaDadosNotNull(objEquipamentoProtecaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodEqiProtec_ep As String)

        Try

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Collects every missing required value before throwing, so a single exception reports all of
    ''' them.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objEquipamentoProtecaoInfo As EquipamentoProtecaoInfo)

        Dim erros As String = ""

        Try
            ' Three columns are checked. A Nothing key, a DataAlt_ep equal to the value CDate
            ' returns for the midnight literal, or a Nothing UsrAlt_ep each appends the column
            ' name and a comma. A missing key and user give "CodEqiProtec_ep,UsrAlt_ep,", with the
            ' trailing comma kept.
            If (objEquipamentoProtecaoInfo.CodEqiProtec_ep Is Nothing) Then erros = erros + "CodEqiProtec_ep,"
            If (objEquipamentoProtecaoInfo.DataAlt_ep = CDate("#12:00:00 AM#")) Then erros = erros + "DataAlt_ep,"
            If (objEquipamentoProtecaoInfo.UsrAlt_ep Is Nothing) Then erros = erros + "UsrAlt_ep,"


            ' Throws only when at least one name was collected, passing the comma-separated list
            ' as ExceptionValoresInvalidos's second argument.
            If (erros <> "") Then
                Throw New ExceptionValoresInvalidos("", erros)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Métodos Básicos"

    ''' <summary>
    ''' Validates, then picks the row to write. If rows are loaded, FindByPrimaryKey looks for the
    ''' info's key. A match is overwritten in place, and EOF means a new row is added. With no rows
    ''' loaded, a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEquipamentoProtecaoInfo As EquipamentoProtecaoInfo)

        Try
            ValidaDados(objEquipamentoProtecaoInfo)

            If (MyBase.RowCount <> 0) Then
                MyBase.FindByPrimaryKey(objEquipamentoProtecaoInfo) 'procura o registro pela chave primária
                If MyBase.DefaultView.EOF Then
                    MyBase.AddNew() 'adiciona novo registro 
                End If
            Else
                MyBase.AddNew() 'adiciona novo registro 
            End If

            ' The key, UsoEquip_ep, DataAlt_ep and UsrAlt_ep are copied without a null check. For
            ' the four nullable columns, a NULL in the info becomes SetColumnNull on this row
            ' rather than a copied default value.
            Me.CodEqiProtec_ep = objEquipamentoProtecaoInfo.CodEqiProtec_ep

            ' The column name comes from the info object's ColumnNames(), so the null check on the
            ' info and the SetColumnNull call here refer to the same column text.
            If objEquipamentoProtecaoInfo.IsColumnNull(objEquipamentoProtecaoInfo.ColumnNames().CertAprov_ep) Then MyBase.SetColumnNull(objEquipamentoProtecaoInfo.ColumnNames().CertAprov_ep) Else Me.CertAprov_ep = objEquipamentoProtecaoInfo.CertAprov_ep
            If objEquipamentoProtecaoInfo.IsColumnNull(objEquipamentoProtecaoInfo.ColumnNames().CertRegFab_ep) Then MyBase.SetColumnNull(objEquipamentoProtecaoInfo.ColumnNames().CertRegFab_ep) Else Me.CertRegFab_ep = objEquipamentoProtecaoInfo.CertRegFab_ep
            Me.UsoEquip_ep = objEquipamentoProtecaoInfo.UsoEquip_ep
            If objEquipamentoProtecaoInfo.IsColumnNull(objEquipamentoProtecaoInfo.ColumnNames().Validade_ep) Then MyBase.SetColumnNull(objEquipamentoProtecaoInfo.ColumnNames().Validade_ep) Else Me.Validade_ep = objEquipamentoProtecaoInfo.Validade_ep
            If objEquipamentoProtecaoInfo.IsColumnNull(objEquipamentoProtecaoInfo.ColumnNames().Observacao_ep) Then MyBase.SetColumnNull(objEquipamentoProtecaoInfo.ColumnNames().Observacao_ep) Else Me.Observacao_ep = objEquipamentoProtecaoInfo.Observacao_ep
            Me.DataAlt_ep = objEquipamentoProtecaoInfo.DataAlt_ep
            Me.UsrAlt_ep = objEquipamentoProtecaoInfo.UsrAlt_ep

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs before MyBase.Insert, so an info missing a required value never reaches the
    ''' base insert.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objEquipamentoProtecaoInfo As EquipamentoProtecaoInfo)

        Try

            ValidaDados(objEquipamentoProtecaoInfo)
            MyBase.Insert(objEquipamentoProtecaoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same validate-then-delegate sequence as Insert, ending in MyBase.Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objEquipamentoProtecaoInfo As EquipamentoProtecaoInfo)

        Try
            ValidaDados(objEquipamentoProtecaoInfo)
            MyBase.Alter(objEquipamentoProtecaoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Wraps the key in a new info object that has only CodEqiProtec_ep set and hands it to the
    ''' info overload, which does the actual work.
    ''' </summary>
    Public Overloads Sub Delete(ByVal CodEqiProtec_ep As String)

        Try
            ValidaDELETE(CodEqiProtec_ep)

            Dim objEquipamentoProtecaoInfo As EquipamentoProtecaoInfo = New EquipamentoProtecaoInfo()
            objEquipamentoProtecaoInfo.CodEqiProtec_ep = CodEqiProtec_ep

            Delete(objEquipamentoProtecaoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' First calls MyBase.Delete with the info. Then, if rows are loaded, it removes the matching
    ''' row from the current view as well, so the loaded data and the delete stay consistent.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objEquipamentoProtecaoInfo As EquipamentoProtecaoInfo)

        Dim objEquipamentoProtecao As EquipamentoProtecao = New EquipamentoProtecao()

        Try
            ValidaDELETE(objEquipamentoProtecaoInfo.CodEqiProtec_ep)

            MyBase.Delete(objEquipamentoProtecaoInfo)

            If MyBase.RowCount <> 0 Then
                ' Saves the cursor position and filter first, because FindByPrimaryKey below moves
                ' the cursor. RestaurarPosicaoFiltro must follow on the same path.
                MyBase.ArmazenarPosicaoEFiltro()

                ' Carrega dados...
                Dim objEquipamentoProtecaoInfoCopy As EquipamentoProtecaoInfo = New EquipamentoProtecaoInfo()
                ' The copy carries only the key, so FindByPrimaryKey matches on CodEqiProtec_ep
                ' alone, whatever other values the caller's info holds.
                objEquipamentoProtecaoInfoCopy.CodEqiProtec_ep = objEquipamentoProtecaoInfo.CodEqiProtec_ep

                MyBase.FindByPrimaryKey(objEquipamentoProtecaoInfoCopy) 'procura o registro pela chave primária
                If Not MyBase.DefaultView.EOF Then
                    MyBase.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent) 'instrução necessária
                End If

                ' Runs whether or not the key was found, restoring the position and filter saved
                ' by ArmazenarPosicaoEFiltro.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function GetInfoData() As EquipamentoProtecaoInfo

        Dim objEquipamentoProtecaoInfo As EquipamentoProtecaoInfo = New EquipamentoProtecaoInfo()

        ' The test fails when the view is at BOF or EOF, that is, when it has no current row.
        ' In that case the info comes back with none of its properties assigned.
        If (Not MyBase.DefaultView.EOF AndAlso Not MyBase.DefaultView.BOF) Then

            objEquipamentoProtecaoInfo.CodEqiProtec_ep = Me.CodEqiProtec_ep

            ' Each nullable column is assigned only when it is not NULL, so the info keeps its own
            ' unassigned state for that column. The key, UsoEquip_ep, DataAlt_ep and UsrAlt_ep are
            ' copied unconditionally.
            If Not MyBase.IsColumnNull("CertAprov_ep") Then
                objEquipamentoProtecaoInfo.CertAprov_ep = Me.CertAprov_ep
            End If

            If Not MyBase.IsColumnNull("CertRegFab_ep") Then
                objEquipamentoProtecaoInfo.CertRegFab_ep = Me.CertRegFab_ep
            End If

            objEquipamentoProtecaoInfo.UsoEquip_ep = Me.UsoEquip_ep

            If Not MyBase.IsColumnNull("Validade_ep") Then
                objEquipamentoProtecaoInfo.Validade_ep = Me.Validade_ep
            End If

            If Not MyBase.IsColumnNull("Observacao_ep") Then
                objEquipamentoProtecaoInfo.Observacao_ep = Me.Observacao_ep
            End If

            objEquipamentoProtecaoInfo.DataAlt_ep = Me.DataAlt_ep

            objEquipamentoProtecaoInfo.UsrAlt_ep = Me.UsrAlt_ep

        End If
        ' A new info object is returned on every call, so changing it doesn't touch the entity's
        ' row. Writing it back goes through AddNew or Alter.
        Return objEquipamentoProtecaoInfo

    End Function

#End Region

    ''' <summary>
    ''' A single MyFields instance per entity, shared by every typed property's GetField call.
    ''' </summary>
    Private fields As New MyFields()
End Class
