' Maps rows of the PergFormulario table onto the base entity. Typed properties read and write
' seven columns through per-column Field slots, and LoadAll and LoadByPrimaryKey fill the row set
' from SQL text. Where, Aggregate and Joins hand out clause objects that are created on first use;
' their per-column properties register parameters on the shared Query, and the reset or clear
' methods drop both the cached objects and what they registered. Insert, update and delete
' commands draw their parameters from the same Parameters factory, so column lists, placeholders
' and key columns stay aligned. AddNew, Insert, Alter and both Delete overloads take a
' PergFormularioInfo and pass the work to the base class, and GetInfoData copies the current row
' back out.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Abstract class _PergFormulario.
''' </summary>
Public MustInherit Class _PergFormulario
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Every typed and string property passes its slot, together
    ''' with the column name, to GetField, so a column added to the table needs a slot in MyFields
    ''' as well as a property here.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' QuerySource is read by LoadAll, LoadByPrimaryKey, the insert and delete command builders and
    ''' the Where registration. Changing it here points every one of them at another table.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "PergFormulario"
    End Sub

    ''' <summary>
    ''' Only delegates to the base. The overload that takes a PergFormularioInfo is the one that
    ''' validates and fills the new row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "LoadAll"

    ''' <summary>
    ''' Selects every row and column of QuerySource with no parameters. The result is whatever
    ''' LoadFromSql reports for that text command.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parms As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parms, CommandTypeEnum.adCmdText)

    End Function

#End Region

#Region "LoadByPrimaryKey"

    ''' <summary>
    ''' Builds the text in three pieces: a prefix made from the parameter list, then the SELECT up
    ''' to WHERE, then the key predicate from GetWherePrimaryKey. Both key values travel in parms
    ''' rather than in the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumForm_PergForm As Short, ByVal Num_PergForm As Short) As Boolean

        Dim parms As ListDictionary = New ListDictionary()
        Dim cmdWhere As String = ""
        ' Num_PergForm is added before NumForm_PergForm, the reverse of the argument order.
        ' GetDeleteCommand appends the key parameters in this same order.
        parms.Add(_PergFormulario.Parameters.Num_PergForm, Num_PergForm)
        parms.Add(_PergFormulario.Parameters.NumForm_PergForm, NumForm_PergForm)
        Dim sql As String

        ' The prefix is produced from the filled parms, so both Add calls must come before this
        ' line.
        sql = UAUADODBUtil.CriaDeclaracaoParametros(parms)

        ' cmdWhere is still the empty string at this point, so this line ends the statement at
        ' "WHERE ".
        sql &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & cmdWhere

        ' The predicate text enters the statement only through the final sql & cmdWhere below. The
        ' SELECT above only supplies the text up to WHERE.
        cmdWhere = GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql & cmdWhere, parms, CommandTypeEnum.adCmdText)

    End Function

#End Region

#Region "COMColumnNames"

    Private _columnNamesCom As PergFormularioColumnNames
    ''' <summary>
    ''' Creates the column-name object on the first call and returns that same instance on every
    ''' later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As PergFormularioColumnNames
        If _columnNamesCom Is Nothing Then
            _columnNamesCom = New _PergFormulario.PergFormularioColumnNames
        End If
        Return _columnNamesCom
    End Function

#End Region

#Region "Properties"

    ''' <summary>
    ''' The Int16 properties go through GetShort and SetShort on the column's Field slot. No null
    ''' handling happens here; the s_ string properties further down cover null columns.
    ''' </summary>
    Public Overridable Property [Num_PergForm] As System.Int16

        Get
            Return GetShort(GetField(Me.fields.[Num_PergForm], "Num_PergForm"))
        End Get
        Set(ByVal Value As System.Int16)
            SetShort(GetField(Me.fields.[Num_PergForm], "Num_PergForm"), Value)
        End Set
    End Property

    Public Overridable Property [NumForm_PergForm] As System.Int16

        Get
            Return GetShort(GetField(Me.fields.[NumForm_PergForm], "NumForm_PergForm"))
        End Get
        Set(ByVal Value As System.Int16)
            SetShort(GetField(Me.fields.[NumForm_PergForm], "NumForm_PergForm"), Value)
        End Set
    End Property

    Public Overridable Property [Descr_PergForm] As System.String

        Get
            Return GetString(GetField(Me.fields.[Descr_PergForm], "Descr_PergForm"))
        End Get
        Set(ByVal Value As System.String)
            SetString(GetField(Me.fields.[Descr_PergForm], "Descr_PergForm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The three TinyInt columns use the Byte accessors. Keeping each property's type matched to
    ''' the SqlDbType in Parameters keeps the values in range, so a Byte holds 0 to 255.
    ''' </summary>
    Public Overridable Property [TipoResp_PergForm] As System.Byte

        Get
            Return GetByte(GetField(Me.fields.[TipoResp_PergForm], "TipoResp_PergForm"))
        End Get
        Set(ByVal Value As System.Byte)
            SetByte(GetField(Me.fields.[TipoResp_PergForm], "TipoResp_PergForm"), Value)
        End Set
    End Property

    Public Overridable Property [TipoObjeto_PergForm] As System.Byte

        Get
            Return GetByte(GetField(Me.fields.[TipoObjeto_PergForm], "TipoObjeto_PergForm"))
        End Get
        Set(ByVal Value As System.Byte)
            SetByte(GetField(Me.fields.[TipoObjeto_PergForm], "TipoObjeto_PergForm"), Value)
        End Set
    End Property

    Public Overridable Property [NumColunas_PergForm] As System.Byte

        Get
            Return GetByte(GetField(Me.fields.[NumColunas_PergForm], "NumColunas_PergForm"))
        End Get
        Set(ByVal Value As System.Byte)
            SetByte(GetField(Me.fields.[NumColunas_PergForm], "NumColunas_PergForm"), Value)
        End Set
    End Property

    Public Overridable Property [Ordem_PergForm] As System.Int16

        Get
            Return GetShort(GetField(Me.fields.[Ordem_PergForm], "Ordem_PergForm"))
        End Get
        Set(ByVal Value As System.Int16)
            SetShort(GetField(Me.fields.[Ordem_PergForm], "Ordem_PergForm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The string form of the column. Get returns String.Empty for a null column instead of calling
    ''' the converter. Set treats String.Empty as a request to null the column; any other text is
    ''' converted by SetShortAsString and stored through the typed property. In Visual Basic,
    ''' comparing Nothing with String.Empty by = is True, so assigning Nothing also nulls the
    ''' column.
    ''' </summary>
    Public Overridable Property [s_Num_PergForm] As System.String

        Get
            If Me.IsColumnNull(ColumnNames.Num_PergForm) Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(Me.fields.[Num_PergForm], "Num_PergForm"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_PergForm)
            Else
                Me.[Num_PergForm] = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping as s_Num_PergForm. Setting "" leaves IsColumnNull true for
    ''' NumForm_PergForm, and reading the property back then gives "".
    ''' </summary>
    Public Overridable Property [s_NumForm_PergForm] As System.String

        Get
            If Me.IsColumnNull(ColumnNames.NumForm_PergForm) Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(Me.fields.[NumForm_PergForm], "NumForm_PergForm"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumForm_PergForm)
            Else
                Me.[NumForm_PergForm] = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because "" maps to null, an empty Descr_PergForm cannot be stored through this property.
    ''' Assigning "" nulls the column, while the typed Descr_PergForm setter passes "" to SetString
    ''' as it is.
    ''' </summary>
    Public Overridable Property [s_Descr_PergForm] As System.String

        Get
            If Me.IsColumnNull(ColumnNames.Descr_PergForm) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.[Descr_PergForm], "Descr_PergForm"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Descr_PergForm)
            Else
                Me.[Descr_PergForm] = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Byte columns follow the same pattern, with text converted by SetByteAsString. Reading a
    ''' null column gives String.Empty without calling GetByteAsString.
    ''' </summary>
    Public Overridable Property [s_TipoResp_PergForm] As System.String

        Get
            If Me.IsColumnNull(ColumnNames.TipoResp_PergForm) Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.[TipoResp_PergForm], "TipoResp_PergForm"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoResp_PergForm)
            Else
                Me.[TipoResp_PergForm] = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_TipoObjeto_PergForm] As System.String

        Get
            If Me.IsColumnNull(ColumnNames.TipoObjeto_PergForm) Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.[TipoObjeto_PergForm], "TipoObjeto_PergForm"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoObjeto_PergForm)
            Else
                Me.[TipoObjeto_PergForm] = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_NumColunas_PergForm] As System.String

        Get
            If Me.IsColumnNull(ColumnNames.NumColunas_PergForm) Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.[NumColunas_PergForm], "NumColunas_PergForm"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumColunas_PergForm)
            Else
                Me.[NumColunas_PergForm] = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_Ordem_PergForm] As System.String

        Get
            If Me.IsColumnNull(ColumnNames.Ordem_PergForm) Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(Me.fields.[Ordem_PergForm], "Ordem_PergForm"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Ordem_PergForm)
            Else
                Me.[Ordem_PergForm] = Me.SetShortAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for the entity's Query. Each column property creates its
    ''' WhereParameter once through TearOff and then returns that cached object. Reading TearOff's
    ''' properties directly registers a new parameter on every read, so that route allows several
    ''' conditions on one column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes the Query's where list together. Without
        ''' nulling the fields, the cached properties would keep returning parameters the Query no
        ''' longer holds, and a later filter on that column would never be registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Num_PergForm_W = Nothing
            Me._NumForm_PergForm_W = Nothing
            Me._Descr_PergForm_W = Nothing
            Me._TipoResp_PergForm_W = Nothing
            Me._TipoObjeto_PergForm_W = Nothing
            Me._NumColunas_PergForm_W = Nothing
            Me._Ordem_PergForm_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Creates and registers a fresh WhereParameter on every property read, with nothing
        ''' cached. Its instance is shared through WhereClause.TearOff.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_PergForm() As WhereParameter
                Get
                    ' The condition combines the column name, a Parameter from the Parameters
                    ' factory and the Equal operand. It is registered under the entity's
                    ' QuerySource before being returned, so the caller can set its value
                    ' afterwards.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_PergForm, Parameters.Num_PergForm, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumForm_PergForm() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumForm_PergForm, Parameters.NumForm_PergForm, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Descr_PergForm() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Descr_PergForm, Parameters.Descr_PergForm, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property TipoResp_PergForm() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.TipoResp_PergForm, Parameters.TipoResp_PergForm, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property TipoObjeto_PergForm() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.TipoObjeto_PergForm, Parameters.TipoObjeto_PergForm, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumColunas_PergForm() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumColunas_PergForm, Parameters.NumColunas_PergForm, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Ordem_PergForm() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Ordem_PergForm, Parameters.Ordem_PergForm, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property


            ''' <summary>
            ''' Back-reference used to reach the owning entity's Query and QuerySource.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read registers a parameter through TearOff. Later reads return the same object
        ''' until WhereClauseReset sets the field back to Nothing.
        ''' </summary>
        Public ReadOnly Property Num_PergForm() As WhereParameter
            Get
                If _Num_PergForm_W Is Nothing Then
                    _Num_PergForm_W = TearOff.Num_PergForm
                End If
                Return _Num_PergForm_W
            End Get
        End Property

        Public ReadOnly Property NumForm_PergForm() As WhereParameter
            Get
                If _NumForm_PergForm_W Is Nothing Then
                    _NumForm_PergForm_W = TearOff.NumForm_PergForm
                End If
                Return _NumForm_PergForm_W
            End Get
        End Property

        Public ReadOnly Property Descr_PergForm() As WhereParameter
            Get
                If _Descr_PergForm_W Is Nothing Then
                    _Descr_PergForm_W = TearOff.Descr_PergForm
                End If
                Return _Descr_PergForm_W
            End Get
        End Property

        Public ReadOnly Property TipoResp_PergForm() As WhereParameter
            Get
                If _TipoResp_PergForm_W Is Nothing Then
                    _TipoResp_PergForm_W = TearOff.TipoResp_PergForm
                End If
                Return _TipoResp_PergForm_W
            End Get
        End Property

        Public ReadOnly Property TipoObjeto_PergForm() As WhereParameter
            Get
                If _TipoObjeto_PergForm_W Is Nothing Then
                    _TipoObjeto_PergForm_W = TearOff.TipoObjeto_PergForm
                End If
                Return _TipoObjeto_PergForm_W
            End Get
        End Property

        Public ReadOnly Property NumColunas_PergForm() As WhereParameter
            Get
                If _NumColunas_PergForm_W Is Nothing Then
                    _NumColunas_PergForm_W = TearOff.NumColunas_PergForm
                End If
                Return _NumColunas_PergForm_W
            End Get
        End Property

        Public ReadOnly Property Ordem_PergForm() As WhereParameter
            Get
                If _Ordem_PergForm_W Is Nothing Then
                    _Ordem_PergForm_W = TearOff.Ordem_PergForm
                End If
                Return _Ordem_PergForm_W
            End Get
        End Property


        ''' <summary>
        ''' The per-column cache slots, which start empty. WhereClauseReset sets all seven back to
        ''' Nothing.
        ''' </summary>
        Private _Num_PergForm_W As WhereParameter = Nothing
        Private _NumForm_PergForm_W As WhereParameter = Nothing
        Private _Descr_PergForm_W As WhereParameter = Nothing
        Private _TipoResp_PergForm_W As WhereParameter = Nothing
        Private _TipoObjeto_PergForm_W As WhereParameter = Nothing
        Private _NumColunas_PergForm_W As WhereParameter = Nothing
        Private _Ordem_PergForm_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives every registered parameter. It is set once in the
        ''' constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause is created per entity on first read, so its cached parameters last for the
    ''' entity's lifetime unless they are reset.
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
    ''' Mirrors WhereClause for aggregate parameters: column properties cache, and TearOff
    ''' properties add a new parameter on every read. Unlike the where route, registration passes no
    ''' QuerySource to the Query.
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

        ''' <summary>
        ''' Resets the cache and flushes the Query's aggregate list together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Num_PergForm_W = Nothing
            Me._NumForm_PergForm_W = Nothing
            Me._Descr_PergForm_W = Nothing
            Me._TipoResp_PergForm_W = Nothing
            Me._TipoObjeto_PergForm_W = Nothing
            Me._NumColunas_PergForm_W = Nothing
            Me._Ordem_PergForm_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_PergForm() As AggregateParameter
                Get
                    ' An aggregate parameter is built from only the column name and a factory
                    ' Parameter, with no operand. The caller configures it after it has been
                    ' registered.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_PergForm, Parameters.Num_PergForm)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property NumForm_PergForm() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumForm_PergForm, Parameters.NumForm_PergForm)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Descr_PergForm() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Descr_PergForm, Parameters.Descr_PergForm)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property TipoResp_PergForm() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.TipoResp_PergForm, Parameters.TipoResp_PergForm)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property TipoObjeto_PergForm() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.TipoObjeto_PergForm, Parameters.TipoObjeto_PergForm)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property NumColunas_PergForm() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumColunas_PergForm, Parameters.NumColunas_PergForm)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Ordem_PergForm() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Ordem_PergForm, Parameters.Ordem_PergForm)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached on first read, like the Where properties. AggregateClauseReset is what lets a
        ''' second read register a new one.
        ''' </summary>
        Public ReadOnly Property Num_PergForm() As AggregateParameter
            Get
                If _Num_PergForm_W Is Nothing Then
                    _Num_PergForm_W = TearOff.Num_PergForm
                End If
                Return _Num_PergForm_W
            End Get
        End Property

        Public ReadOnly Property NumForm_PergForm() As AggregateParameter
            Get
                If _NumForm_PergForm_W Is Nothing Then
                    _NumForm_PergForm_W = TearOff.NumForm_PergForm
                End If
                Return _NumForm_PergForm_W
            End Get
        End Property

        Public ReadOnly Property Descr_PergForm() As AggregateParameter
            Get
                If _Descr_PergForm_W Is Nothing Then
                    _Descr_PergForm_W = TearOff.Descr_PergForm
                End If
                Return _Descr_PergForm_W
            End Get
        End Property

        Public ReadOnly Property TipoResp_PergForm() As AggregateParameter
            Get
                If _TipoResp_PergForm_W Is Nothing Then
                    _TipoResp_PergForm_W = TearOff.TipoResp_PergForm
                End If
                Return _TipoResp_PergForm_W
            End Get
        End Property

        Public ReadOnly Property TipoObjeto_PergForm() As AggregateParameter
            Get
                If _TipoObjeto_PergForm_W Is Nothing Then
                    _TipoObjeto_PergForm_W = TearOff.TipoObjeto_PergForm
                End If
                Return _TipoObjeto_PergForm_W
            End Get
        End Property

        Public ReadOnly Property NumColunas_PergForm() As AggregateParameter
            Get
                If _NumColunas_PergForm_W Is Nothing Then
                    _NumColunas_PergForm_W = TearOff.NumColunas_PergForm
                End If
                Return _NumColunas_PergForm_W
            End Get
        End Property

        Public ReadOnly Property Ordem_PergForm() As AggregateParameter
            Get
                If _Ordem_PergForm_W Is Nothing Then
                    _Ordem_PergForm_W = TearOff.Ordem_PergForm
                End If
                Return _Ordem_PergForm_W
            End Get
        End Property


        ''' <summary>
        ''' The per-column aggregate cache slots, named with the same _W suffix as in WhereClause.
        ''' AggregateClauseReset empties all seven.
        ''' </summary>
        Private _Num_PergForm_W As AggregateParameter = Nothing
        Private _NumForm_PergForm_W As AggregateParameter = Nothing
        Private _Descr_PergForm_W As AggregateParameter = Nothing
        Private _TipoResp_PergForm_W As AggregateParameter = Nothing
        Private _TipoObjeto_PergForm_W As AggregateParameter = Nothing
        Private _NumColunas_PergForm_W As AggregateParameter = Nothing
        Private _Ordem_PergForm_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created on first read and then kept for the entity's lifetime.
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
    ''' Derives both lists from the parameters that CreateParameters appended, so column order and
    ''' placeholder order always match. Each name loses its "@" and is bracketed, and each parameter
    ''' adds one "?". Positional "?" placeholders bind by order, not by name.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command()
        Dim sbColumns As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim sbParams As System.Text.StringBuilder = New System.Text.StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' With the seven parameters this yields
        ' "[Num_PergForm],[NumForm_PergForm],...,[Ordem_PergForm]," and "?,?,?,?,?,?,?,". The
        ' trailing commas are cut off below.
        For Each param As Parameter In cmd.Parameters
            sbColumns.Append("[")
            sbColumns.Append(param.Name.Replace("@", ""))
            sbColumns.Append("],")
            sbParams.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the last comma of each list. It relies on at least one
        ' parameter being present, which CreateParameters always provides.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                Me.QuerySource, _
                sbColumns.ToString(0, sbColumns.Length - 1), _
                sbParams.ToString(0, sbParams.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same seven parameters as the insert, in the same order. The SQL text comes from
    ''' GetSQLUpdate applied to that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Only the two key parameters are appended, Num_PergForm then NumForm_PergForm. The text is
    ''' the prefix built from them, followed by the DELETE and the key predicate from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim params As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim cmd As Command = New Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_PergFormulario.Parameters.Num_PergForm)
        cmd.Parameters.Append(_PergFormulario.Parameters.NumForm_PergForm)

        ' The DELETE is appended to this prefix on the next line rather than replacing it, so the
        ' prefix has to be built first.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' The order of these appends fixes the INSERT column order and the "?" positions. A new column
    ''' needs an entry here as well as in Parameters, ColumnNames, MyFields and the properties.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_PergFormulario.Parameters.Num_PergForm)
        cmd.Parameters.Append(_PergFormulario.Parameters.NumForm_PergForm)
        cmd.Parameters.Append(_PergFormulario.Parameters.Descr_PergForm)
        cmd.Parameters.Append(_PergFormulario.Parameters.TipoResp_PergForm)
        cmd.Parameters.Append(_PergFormulario.Parameters.TipoObjeto_PergForm)
        cmd.Parameters.Append(_PergFormulario.Parameters.NumColunas_PergForm)
        cmd.Parameters.Append(_PergFormulario.Parameters.Ordem_PergForm)

    End Sub

    ''' <summary>
    ''' The key is composite, NumForm_PergForm first and then Num_PergForm. This order differs from
    ''' the order in which LoadByPrimaryKey and GetDeleteCommand append the key parameters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {ColumnNames.NumForm_PergForm, ColumnNames.Num_PergForm}

    End Function


    Public Sub Item(ByVal Index As Integer)
        ' An Index at or beyond RowCount steps RowCount - 1 times from the start, leaving the
        ' row set on its last row. With 3 rows, Item(5) calls MoveNext 2 times.
        If Index >= Me.RowCount Then
            ' With RowCount 0, any Index of 0 or more lands here. The loop then runs from 0 to -2,
            ' so only Rewind happens.
            Me.Rewind()
            For y As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            ' An Index of 0 or below stays on the first row. An Index from 1 to RowCount - 1 steps
            ' that many times; with 3 rows, Item(2) calls MoveNext twice and ends on the third
            ' row.
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                For y As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub


    ''' <summary>
    ''' Each property calls the factory on every read, and nothing is cached here. Names carry an
    ''' "@" prefix, which GetInsertCommand and AddJoinCondition strip to get the column name.
    ''' Numeric types pass size 0, and only Descr_PergForm passes a size, 500 for VarChar.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_PergForm As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_PergForm", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumForm_PergForm As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumForm_PergForm", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_PergForm As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_PergForm", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property TipoResp_PergForm As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoResp_PergForm", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoObjeto_PergForm As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoObjeto_PergForm", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumColunas_PergForm As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumColunas_PergForm", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Ordem_PergForm As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ordem_PergForm", SqlDbType.SmallInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Each constant equals the matching parameter name without "@". IsColumnNull, SetColumnNull,
    ''' the where and aggregate parameters and GetPrimaryKeyFields all use these strings.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Num_PergForm As String = "Num_PergForm"
        Public Const NumForm_PergForm As String = "NumForm_PergForm"
        Public Const Descr_PergForm As String = "Descr_PergForm"
        Public Const TipoResp_PergForm As String = "TipoResp_PergForm"
        Public Const TipoObjeto_PergForm As String = "TipoObjeto_PergForm"
        Public Const NumColunas_PergForm As String = "NumColunas_PergForm"
        Public Const Ordem_PergForm As String = "Ordem_PergForm"
    End Class

    ''' <summary>
    ''' Exposes the same seven column names as read-only instance properties on a ComClass type. The
    ''' strings are repeated literally, so they must be kept identical to ColumnNames by hand.
    ''' </summary>
    <ComClass()> _
    Public Class PergFormularioColumnNames

        Public ReadOnly Property Num_PergForm As String
            Get
                Return "Num_PergForm"
            End Get
        End Property

        Public ReadOnly Property NumForm_PergForm As String
            Get
                Return "NumForm_PergForm"
            End Get
        End Property

        Public ReadOnly Property Descr_PergForm As String
            Get
                Return "Descr_PergForm"
            End Get
        End Property

        Public ReadOnly Property TipoResp_PergForm As String
            Get
                Return "TipoResp_PergForm"
            End Get
        End Property

        Public ReadOnly Property TipoObjeto_PergForm As String
            Get
                Return "TipoObjeto_PergForm"
            End Get
        End Property

        Public ReadOnly Property NumColunas_PergForm As String
            Get
                Return "NumColunas_PergForm"
            End Get
        End Property

        Public ReadOnly Property Ordem_PergForm As String
            Get
                Return "Ordem_PergForm"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Wraps one JoinParameter. Unlike the where route, the TearOff properties look a condition up
    ''' by its key and add it only when it is missing, so repeated reads return one shared
    ''' JoinCondition.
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


        ''' <summary>
        ''' Passes the column name straight to the wrapped join parameter's result-column list.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition on this join, including ones added through the cached
        ''' properties. Those cached fields are set back to Nothing too.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_PergForm_J = Nothing
            _NumForm_PergForm_J = Nothing
            _Descr_PergForm_J = Nothing
            _TipoResp_PergForm_J = Nothing
            _TipoObjeto_PergForm_J = Nothing
            _NumColunas_PergForm_J = Nothing
            _Ordem_PergForm_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
            Dim jcparameter As JoinCondition
            Dim keyName As String

            If FromJoinClause Is Nothing Then
                'self Join Condition
                keyName = ColumnParameter.Name.Replace("@", "")
            Else
                keyName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' The bare self-join key matches the keys that TearOffJoinParameter uses.
            ' AddJoinCondition(Nothing, Parameters.Num_PergForm) and Joins(alias).Num_PergForm
            ' therefore share one entry, and whichever runs first decides its settings.
            If _joinparameter.JoinConditions.ContainsKey(keyName) Then
                jcparameter = _joinparameter.JoinConditions(keyName)
            Else
                ' Unlike the tear-off path, this passes Nothing as the last constructor argument
                ' instead of "PergFormulario".
                jcparameter = New JoinCondition(keyName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jcparameter)
            End If

            Return jcparameter

        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. ClearJoinConditions sets the field back to Nothing when
        ''' it empties the wrapped conditions.
        ''' </summary>
        Public ReadOnly Property Num_PergForm() As JoinCondition
            Get
                If _Num_PergForm_J Is Nothing Then
                    _Num_PergForm_J = TearOff.Num_PergForm
                End If
                Return _Num_PergForm_J
            End Get
        End Property

        Public ReadOnly Property NumForm_PergForm() As JoinCondition
            Get
                If _NumForm_PergForm_J Is Nothing Then
                    _NumForm_PergForm_J = TearOff.NumForm_PergForm
                End If
                Return _NumForm_PergForm_J
            End Get
        End Property

        Public ReadOnly Property Descr_PergForm() As JoinCondition
            Get
                If _Descr_PergForm_J Is Nothing Then
                    _Descr_PergForm_J = TearOff.Descr_PergForm
                End If
                Return _Descr_PergForm_J
            End Get
        End Property

        Public ReadOnly Property TipoResp_PergForm() As JoinCondition
            Get
                If _TipoResp_PergForm_J Is Nothing Then
                    _TipoResp_PergForm_J = TearOff.TipoResp_PergForm
                End If
                Return _TipoResp_PergForm_J
            End Get
        End Property

        Public ReadOnly Property TipoObjeto_PergForm() As JoinCondition
            Get
                If _TipoObjeto_PergForm_J Is Nothing Then
                    _TipoObjeto_PergForm_J = TearOff.TipoObjeto_PergForm
                End If
                Return _TipoObjeto_PergForm_J
            End Get
        End Property

        Public ReadOnly Property NumColunas_PergForm() As JoinCondition
            Get
                If _NumColunas_PergForm_J Is Nothing Then
                    _NumColunas_PergForm_J = TearOff.NumColunas_PergForm
                End If
                Return _NumColunas_PergForm_J
            End Get
        End Property

        Public ReadOnly Property Ordem_PergForm() As JoinCondition
            Get
                If _Ordem_PergForm_J Is Nothing Then
                    _Ordem_PergForm_J = TearOff.Ordem_PergForm
                End If
                Return _Ordem_PergForm_J
            End Get
        End Property



        ''' <summary>
        ''' Holds the JoinParameter directly, not the JoinClause, so it works on the same condition
        ''' dictionary the clause wraps.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_PergForm() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    ' The dictionary key is the bare column name. The lookup runs first so that a
                    ' second read does not add a duplicate key.
                    If _clause.JoinConditions.ContainsKey("Num_PergForm") Then
                        joinCond = _clause.JoinConditions("Num_PergForm")
                    Else
                        ' A new condition uses Equal, an empty string, False and Nothing, and
                        ' names "PergFormulario" as its last argument. It is then added to the
                        ' join.
                        joinCond = New JoinCondition("Num_PergForm", Parameters.Num_PergForm, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PergFormulario")
                        _clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property NumForm_PergForm() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumForm_PergForm") Then
                        joinCond = _clause.JoinConditions("NumForm_PergForm")
                    Else
                        joinCond = New JoinCondition("NumForm_PergForm", Parameters.NumForm_PergForm, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PergFormulario")
                        _clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Descr_PergForm() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Descr_PergForm") Then
                        joinCond = _clause.JoinConditions("Descr_PergForm")
                    Else
                        joinCond = New JoinCondition("Descr_PergForm", Parameters.Descr_PergForm, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PergFormulario")
                        _clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property TipoResp_PergForm() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey("TipoResp_PergForm") Then
                        joinCond = _clause.JoinConditions("TipoResp_PergForm")
                    Else
                        joinCond = New JoinCondition("TipoResp_PergForm", Parameters.TipoResp_PergForm, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PergFormulario")
                        _clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property TipoObjeto_PergForm() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey("TipoObjeto_PergForm") Then
                        joinCond = _clause.JoinConditions("TipoObjeto_PergForm")
                    Else
                        joinCond = New JoinCondition("TipoObjeto_PergForm", Parameters.TipoObjeto_PergForm, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PergFormulario")
                        _clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property NumColunas_PergForm() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumColunas_PergForm") Then
                        joinCond = _clause.JoinConditions("NumColunas_PergForm")
                    Else
                        joinCond = New JoinCondition("NumColunas_PergForm", Parameters.NumColunas_PergForm, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PergFormulario")
                        _clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Ordem_PergForm() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Ordem_PergForm") Then
                        joinCond = _clause.JoinConditions("Ordem_PergForm")
                    Else
                        joinCond = New JoinCondition("Ordem_PergForm", Parameters.Ordem_PergForm, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PergFormulario")
                        _clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property



            ''' <summary>
            ''' The wrapped join parameter whose JoinConditions are read and extended.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' The per-column cache slots for join conditions, emptied by ClearJoinConditions.
        ''' </summary>
        Private _Num_PergForm_J As JoinCondition = Nothing
        Private _NumForm_PergForm_J As JoinCondition = Nothing
        Private _Descr_PergForm_J As JoinCondition = Nothing
        Private _TipoResp_PergForm_J As JoinCondition = Nothing
        Private _TipoObjeto_PergForm_J As JoinCondition = Nothing
        Private _NumColunas_PergForm_J As JoinCondition = Nothing
        Private _Ordem_PergForm_J As JoinCondition = Nothing

        ''' <summary>
        ''' The join this clause wraps. It is set in the constructor and never replaced.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Builds a new JoinClause wrapper on every index read and returns Nothing for an unknown
        ''' alias. The conditions persist in the underlying JoinParameter, but the wrapper's cached
        ''' fields do not carry over between two reads of the same alias.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' On the first read the proxy is created and handed to Query.SetJoins, and later reads return
    ''' that same instance. Joins added through it are therefore the ones the Query holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(CType(_joins, ListJoinsParameter))
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Runs only the not-null check. The Catch rethrows with Throw, which keeps the original
    ''' exception and stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPergFormularioInfo As PergFormularioInfo)
        Try
            ValidaDadosNotNull(objPergFormularioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumForm_PergForm As Short, ByVal Num_PergForm As Short)
    End Sub

    ''' <summary>
    ''' Collects the names of properties that are Nothing into a comma list with a trailing comma,
    ''' then throws once if the list is non-empty. Only Descr_PergForm is tested, so a missing
    ''' Descr_PergForm gives "Descr_PergForm," as the second argument. An empty string passes
    ''' because the test is Is Nothing.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPergFormularioInfo As PergFormularioInfo)

        Dim sPropriedadesNull As String = ""

        Try

            If objPergFormularioInfo.Descr_PergForm Is Nothing Then sPropriedadesNull = sPropriedadesNull & "Descr_PergForm,"

            If sPropriedadesNull <> "" Then Throw New ExceptionValoresInvalidos("", sPropriedadesNull)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates first, so invalid data leaves the row set untouched. With rows loaded,
    ''' FindByPrimaryKey runs and a row is added only when the view ends at EOF; otherwise the
    ''' assignments below write onto the row the view is on. With an empty set, a new row is always
    ''' added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPergFormularioInfo As PergFormularioInfo)

        Try

            Me.ValidaDados(objPergFormularioInfo)

            If Me.RowCount <> 0 Then

                Me.FindByPrimaryKey(objPergFormularioInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else

                MyBase.AddNew()

            End If

            ' All seven columns are copied, including the keys. A row that was found by key
            ' therefore keeps its key values and has every other column replaced.
            Me.Num_PergForm = objPergFormularioInfo.Num_PergForm
            Me.NumForm_PergForm = objPergFormularioInfo.NumForm_PergForm
            Me.Descr_PergForm = objPergFormularioInfo.Descr_PergForm
            Me.TipoResp_PergForm = objPergFormularioInfo.TipoResp_PergForm
            Me.TipoObjeto_PergForm = objPergFormularioInfo.TipoObjeto_PergForm
            Me.NumColunas_PergForm = objPergFormularioInfo.NumColunas_PergForm
            Me.Ordem_PergForm = objPergFormularioInfo.Ordem_PergForm

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Validates, then hands the info object, cast to Info, to the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objPergFormularioInfo As PergFormularioInfo)

        Try

            Me.ValidaDados(objPergFormularioInfo)
            MyBase.Insert(CType(objPergFormularioInfo, Info))

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same sequence as Insert, ending in the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objPergFormularioInfo As PergFormularioInfo)

        Try

            Me.ValidaDados(objPergFormularioInfo)
            MyBase.Alter(CType(objPergFormularioInfo, Info))

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info object holding only the two key values and passes it to the other overload.
    ''' ValidaDELETE is called again there, and the remaining fields keep their defaults.
    ''' </summary>
    Public Sub Delete(ByVal NumForm_PergForm As Short, ByVal Num_PergForm As Short)

        Try

            Me.ValidaDELETE(NumForm_PergForm, Num_PergForm)
            Dim tmpPergFormularioInfo As New PergFormularioInfo

            tmpPergFormularioInfo.Num_PergForm = Num_PergForm
            tmpPergFormularioInfo.NumForm_PergForm = NumForm_PergForm

            Me.Delete(tmpPergFormularioInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' The base Delete runs first. When rows are loaded, the current position and filter are saved,
    ''' the row with the same keys is located and removed from the view, and that change is accepted
    ''' for the current row only. The saved position and filter are restored afterwards, and only
    ''' when they were saved in the first place.
    ''' </summary>
    Public Sub Delete(ByVal objPergFormularioInfo As PergFormularioInfo)

        Dim PergFormularioInfoBLA As New PergFormulario

        Try

            Me.ValidaDELETE(objPergFormularioInfo.NumForm_PergForm, objPergFormularioInfo.Num_PergForm)
            MyBase.Delete(CType(objPergFormularioInfo, Info))

            If Me.RowCount <> 0 Then

                Me.ArmazenarPosicaoEFiltro()

                ' A separate info object holding only the two keys is used for the lookup, so the
                ' search depends only on the key values.
                Dim objFilterInfo As New PergFormularioInfo

                objFilterInfo.Num_PergForm = objPergFormularioInfo.Num_PergForm
                objFilterInfo.NumForm_PergForm = objPergFormularioInfo.NumForm_PergForm

                Me.FindByPrimaryKey(objFilterInfo)

                ' If the row is not among the loaded rows, nothing is removed from the view, but
                ' the position and filter are still restored.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object field by field, the reverse of what AddNew
    ''' does with an info object. The values come from the typed getters.
    ''' </summary>
    Public Function GetInfoData() As PergFormularioInfo

        Dim objPergFormularioInfo As New PergFormularioInfo

        ' The row is read only when the view is at neither BOF nor EOF, that is, when there
        ' is a current row. Otherwise a new PergFormularioInfo with default field values is
        ' returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objPergFormularioInfo.Num_PergForm = Me.Num_PergForm
            objPergFormularioInfo.NumForm_PergForm = Me.NumForm_PergForm
            objPergFormularioInfo.Descr_PergForm = Me.Descr_PergForm
            objPergFormularioInfo.TipoResp_PergForm = Me.TipoResp_PergForm
            objPergFormularioInfo.TipoObjeto_PergForm = Me.TipoObjeto_PergForm
            objPergFormularioInfo.NumColunas_PergForm = Me.NumColunas_PergForm
            objPergFormularioInfo.Ordem_PergForm = Me.Ordem_PergForm

        End If

        Return objPergFormularioInfo

    End Function


#Region "MyFields"
    ''' <summary>
    ''' A plain holder with one Field per column and no logic of its own. It is reached only through
    ''' the entity's fields member.
    ''' </summary>
    Private Class MyFields

        Public Property [Num_PergForm] As Field
            Get
                Return Me._Num_PergForm
            End Get
            Set(ByVal Value As Field)
                Me._Num_PergForm = Value
            End Set
        End Property

        Public Property [NumForm_PergForm] As Field
            Get
                Return Me._NumForm_PergForm
            End Get
            Set(ByVal Value As Field)
                Me._NumForm_PergForm = Value
            End Set
        End Property

        Public Property [Descr_PergForm] As Field
            Get
                Return Me._Descr_PergForm
            End Get
            Set(ByVal Value As Field)
                Me._Descr_PergForm = Value
            End Set
        End Property

        Public Property [TipoResp_PergForm] As Field
            Get
                Return Me._TipoResp_PergForm
            End Get
            Set(ByVal Value As Field)
                Me._TipoResp_PergForm = Value
            End Set
        End Property

        Public Property [TipoObjeto_PergForm] As Field
            Get
                Return Me._TipoObjeto_PergForm
            End Get
            Set(ByVal Value As Field)
                Me._TipoObjeto_PergForm = Value
            End Set
        End Property

        Public Property [NumColunas_PergForm] As Field
            Get
                Return Me._NumColunas_PergForm
            End Get
            Set(ByVal Value As Field)
                Me._NumColunas_PergForm = Value
            End Set
        End Property

        Public Property [Ordem_PergForm] As Field
            Get
                Return Me._Ordem_PergForm
            End Get
            Set(ByVal Value As Field)
                Me._Ordem_PergForm = Value
            End Set
        End Property

        Private _Num_PergForm As Field
        Private _NumForm_PergForm As Field
        Private _Descr_PergForm As Field
        Private _TipoResp_PergForm As Field
        Private _TipoObjeto_PergForm As Field
        Private _NumColunas_PergForm As Field
        Private _Ordem_PergForm As Field
    End Class
#End Region

End Class
