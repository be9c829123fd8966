' Maps the LayoutPersonalizacao table onto an entity built on SqlClientEntity: typed properties
' read and write the current row's six columns, and string twins turn a null column into empty
' text and back. Info objects are validated and then copied into rows or passed on to the base
' insert, alter and delete calls. Where, Aggregate and Joins each create their clause object on
' first use and keep it for the entity's life. Their column properties add parameters or join
' conditions to the shared Query, so filters are built through them before a query runs. The four
' key columns Campo_lyp, Empresa_lyp, NumProd_lyp and Tipo_Lyp drive LoadByPrimaryKey, the delete
' command, the key list and the Info-based AddNew and Delete, and the SQL text built here names
' the table through QuerySource.
#Region "Usings"
Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
#End Region

Public MustInherit Class _LayoutPersonalizacao
    Inherits SqlClientEntity

#Region "Source Variables"
    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column; every typed getter and setter passes its slot to
    ''' GetField together with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Stays Nothing until Where is first read, so an entity that never filters never builds a
    ''' WhereClause.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created by the Joins property, which also hands the same instance to Query.SetJoins, so both
    ''' sides share one list of joins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
#End Region

    Public Sub New()
        ' Every SQL string this class builds itself takes the table name from QuerySource, so it
        ' must be set before any load or command is made.
        MyBase.QuerySource = "LayoutPersonalizacao"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Gives typed access to WHERE conditions on the six columns. The plain properties return one
    ''' cached parameter per column, while the TearOff properties register a fresh parameter on each
    ''' read, which allows two conditions on the same column.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is made once per clause and keeps a back reference to it, so it can reach
        ''' the entity's Query through _clause._entity.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffWhereParameter(Me)
                End If
                Return Me._tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Each property here has a side effect: reading it builds a WhereParameter from the column
        ''' name and its parameter definition and adds it to the entity's Query under QuerySource.
        ''' Reading Empresa_lyp twice therefore adds two conditions.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

#Region "Empresa_lyp"
            Public ReadOnly Property Empresa_lyp() As WhereParameter
                Get
                    ' Pairs the column name with the parameter definition of matching SQL type and
                    ' size, so the condition is typed like the column.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_lyp, Parameters.Empresa_lyp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property
#End Region

#Region "NumProd_lyp"
            Public ReadOnly Property NumProd_lyp() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumProd_lyp, Parameters.NumProd_lyp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property
#End Region

#Region "Campo_lyp"
            Public ReadOnly Property Campo_lyp() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Campo_lyp, Parameters.Campo_lyp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property
#End Region

#Region "Tipo_Lyp"
            Public ReadOnly Property Tipo_Lyp() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Tipo_Lyp, Parameters.Tipo_Lyp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property
#End Region

#Region "Desc_Lyp"
            Public ReadOnly Property Desc_Lyp() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Desc_Lyp, Parameters.Desc_Lyp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property
#End Region

#Region "Ordem_lyp"
            Public ReadOnly Property Ordem_lyp() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Ordem_lyp, Parameters.Ordem_lyp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property
#End Region

            Private _clause As WhereClause
        End Class
#End Region

#Region "Where Clause Properties"

        '	"Empresa_lyp"
        Public ReadOnly Property Empresa_lyp() As WhereParameter
            Get
                ' Only the first read goes through the tear-off, so repeated reads of
                ' Where.Empresa_lyp refer to one condition instead of piling up new ones in the
                ' Query.
                If Me._Empresa_lyp_W Is Nothing Then
                    Me._Empresa_lyp_W = TearOff.Empresa_lyp
                End If
                Return Me._Empresa_lyp_W
            End Get
        End Property

        '	"NumProd_lyp"
        Public ReadOnly Property NumProd_lyp() As WhereParameter
            Get
                If Me._NumProd_lyp_W Is Nothing Then
                    Me._NumProd_lyp_W = TearOff.NumProd_lyp
                End If
                Return Me._NumProd_lyp_W
            End Get
        End Property

        '	"Campo_lyp"
        Public ReadOnly Property Campo_lyp() As WhereParameter
            Get
                If Me._Campo_lyp_W Is Nothing Then
                    Me._Campo_lyp_W = TearOff.Campo_lyp
                End If
                Return Me._Campo_lyp_W
            End Get
        End Property

        '	"Tipo_Lyp"
        Public ReadOnly Property Tipo_Lyp() As WhereParameter
            Get
                If Me._Tipo_Lyp_W Is Nothing Then
                    Me._Tipo_Lyp_W = TearOff.Tipo_Lyp
                End If
                Return Me._Tipo_Lyp_W
            End Get
        End Property

        '	"Desc_Lyp"
        Public ReadOnly Property Desc_Lyp() As WhereParameter
            Get
                If Me._Desc_Lyp_W Is Nothing Then
                    Me._Desc_Lyp_W = TearOff.Desc_Lyp
                End If
                Return Me._Desc_Lyp_W
            End Get
        End Property

        '	"Ordem_lyp"
        Public ReadOnly Property Ordem_lyp() As WhereParameter
            Get
                If Me._Ordem_lyp_W Is Nothing Then
                    Me._Ordem_lyp_W = TearOff.Ordem_lyp
                End If
                Return Me._Ordem_lyp_W
            End Get
        End Property

#End Region

#Region "Where Clause Members"
        Private _Empresa_lyp_W As WhereParameter = Nothing
        Private _NumProd_lyp_W As WhereParameter = Nothing
        Private _Campo_lyp_W As WhereParameter = Nothing
        Private _Tipo_Lyp_W As WhereParameter = Nothing
        Private _Desc_Lyp_W As WhereParameter = Nothing
        Private _Ordem_lyp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the six cached parameters and the Query's where list together. Clearing only the
        ''' cache would leave old conditions in the Query, and flushing only the Query would leave
        ''' the properties returning parameters it no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_lyp_W = Nothing
            _NumProd_lyp_W = Nothing
            _Campo_lyp_W = Nothing
            _Tipo_Lyp_W = Nothing
            _Desc_Lyp_W = Nothing
            _Ordem_lyp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives the parameters; set once by the constructor and used by
        ''' the tear-off and by WhereClauseReset.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
#End Region

    End Class

    ''' <summary>
    ''' Creates the WhereClause on the first read and returns the same instance afterwards, so
    ''' cached parameters and the reset act on one object.
    ''' </summary>
    Public ReadOnly Property [Where]() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates: the cached properties add one AggregateParameter per
    ''' column to the Query, and TearOff adds a new one on each read.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffAggregateParameter(Me)
                End If
                Return Me._tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

#Region "Empresa_lyp"
            Public ReadOnly Property Empresa_lyp() As AggregateParameter
                Get
                    ' Unlike the where tear-off, AddAggregateParameter takes no query source, so
                    ' only the parameter itself is handed to the Query.
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_lyp, Parameters.Empresa_lyp)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
#End Region

#Region "NumProd_lyp"
            Public ReadOnly Property NumProd_lyp() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumProd_lyp, Parameters.NumProd_lyp)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
#End Region

#Region "Campo_lyp"
            Public ReadOnly Property Campo_lyp() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Campo_lyp, Parameters.Campo_lyp)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
#End Region

#Region "Tipo_Lyp"
            Public ReadOnly Property Tipo_Lyp() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_Lyp, Parameters.Tipo_Lyp)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
#End Region

#Region "Desc_Lyp"
            Public ReadOnly Property Desc_Lyp() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Desc_Lyp, Parameters.Desc_Lyp)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
#End Region

#Region "Ordem_lyp"
            Public ReadOnly Property Ordem_lyp() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Ordem_lyp, Parameters.Ordem_lyp)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
#End Region

            Private _clause As AggregateClause
        End Class
#End Region

#Region "AggregateParameter Properties"
        ''' <summary>
        ''' The field is named _W like the where members, but it caches an AggregateParameter; the
        ''' first read registers it and later reads return it.
        ''' </summary>
        Public ReadOnly Property Empresa_lyp() As AggregateParameter
            Get
                If Me._Empresa_lyp_W Is Nothing Then
                    Me._Empresa_lyp_W = TearOff.Empresa_lyp
                End If
                Return Me._Empresa_lyp_W
            End Get
        End Property

        Public ReadOnly Property NumProd_lyp() As AggregateParameter
            Get
                If Me._NumProd_lyp_W Is Nothing Then
                    Me._NumProd_lyp_W = TearOff.NumProd_lyp
                End If
                Return Me._NumProd_lyp_W
            End Get
        End Property

        Public ReadOnly Property Campo_lyp() As AggregateParameter
            Get
                If Me._Campo_lyp_W Is Nothing Then
                    Me._Campo_lyp_W = TearOff.Campo_lyp
                End If
                Return Me._Campo_lyp_W
            End Get
        End Property

        Public ReadOnly Property Tipo_Lyp() As AggregateParameter
            Get
                If Me._Tipo_Lyp_W Is Nothing Then
                    Me._Tipo_Lyp_W = TearOff.Tipo_Lyp
                End If
                Return Me._Tipo_Lyp_W
            End Get
        End Property

        Public ReadOnly Property Desc_Lyp() As AggregateParameter
            Get
                If Me._Desc_Lyp_W Is Nothing Then
                    Me._Desc_Lyp_W = TearOff.Desc_Lyp
                End If
                Return Me._Desc_Lyp_W
            End Get
        End Property

        Public ReadOnly Property Ordem_lyp() As AggregateParameter
            Get
                If Me._Ordem_lyp_W Is Nothing Then
                    Me._Ordem_lyp_W = TearOff.Ordem_lyp
                End If
                Return Me._Ordem_lyp_W
            End Get
        End Property
#End Region

#Region "Aggregate Clause Reset"
        ''' <summary>
        ''' Resets the cached aggregate parameters and flushes the Query's aggregate list in one
        ''' step, for the same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_lyp_W = Nothing
            _NumProd_lyp_W = Nothing
            _Campo_lyp_W = Nothing
            _Tipo_Lyp_W = Nothing
            _Desc_Lyp_W = Nothing
            _Ordem_lyp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
#End Region

#Region "Aggregate Clause Members"
        Private _Empresa_lyp_W As AggregateParameter = Nothing
        Private _NumProd_lyp_W As AggregateParameter = Nothing
        Private _Campo_lyp_W As AggregateParameter = Nothing
        Private _Tipo_Lyp_W As AggregateParameter = Nothing
        Private _Desc_Lyp_W As AggregateParameter = Nothing
        Private _Ordem_lyp_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
#End Region

    End Class

    ''' <summary>
    ''' Built on first read and kept, so aggregate parameters added through it stay attached to this
    ''' entity's Query until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property [Aggregate]() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property
#End Region

#Region "Fields Methods"

    '	"Empresa_lyp"
    Public Overridable Property Empresa_lyp As System.Int16
        Get
            ' Each typed accessor pairs the column's Field slot with its name and converts through
            ' the base helper for its SQL type: Int16 for the smallint columns, Int32, String and
            ' Byte for tinyint.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_lyp, ColumnNames.Empresa_lyp))
        End Get
        Set(ByVal Value As System.Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_lyp, ColumnNames.Empresa_lyp), Value)
        End Set
    End Property

    '	"NumProd_lyp"
    Public Overridable Property NumProd_lyp As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProd_lyp, ColumnNames.NumProd_lyp))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumProd_lyp, ColumnNames.NumProd_lyp), Value)
        End Set
    End Property

    '	"Campo_lyp"
    Public Overridable Property Campo_lyp As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Campo_lyp, ColumnNames.Campo_lyp))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.Campo_lyp, ColumnNames.Campo_lyp), Value)
        End Set
    End Property

    '	"Tipo_Lyp"
    Public Overridable Property Tipo_Lyp As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_Lyp, ColumnNames.Tipo_Lyp))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_Lyp, ColumnNames.Tipo_Lyp), Value)
        End Set
    End Property

    '	"Desc_Lyp"
    Public Overridable Property Desc_Lyp As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Desc_Lyp, ColumnNames.Desc_Lyp))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.Desc_Lyp, ColumnNames.Desc_Lyp), Value)
        End Set
    End Property

    '	"Ordem_lyp"
    Public Overridable Property Ordem_lyp As System.Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Ordem_lyp, ColumnNames.Ordem_lyp))
        End Get
        Set(ByVal Value As System.Int16)
            MyBase.SetShort(MyBase.GetField(fields.Ordem_lyp, ColumnNames.Ordem_lyp), Value)
        End Set
    End Property

#End Region

#Region "String Property Methods"

    '	"Empresa_lyp"
    Public Overridable Property s_Empresa_lyp() As String
        Get
            ' A null column reads as String.Empty, so callers of the s_ properties never see a
            ' null; an empty result can mean either a null column or an empty string value.
            If MyBase.IsColumnNull(ColumnNames.Empresa_lyp) = True Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_lyp, ColumnNames.Empresa_lyp))
            End If
        End Get
        Set(ByVal Value As String)
            ' Writing String.Empty stores a database null instead of parsing, so s_Empresa_lyp =
            ' "" followed by a read gives "" back through the null branch.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_lyp)
            Else
                ' Any other text is converted by SetShortAsString and then stored through the
                ' typed Empresa_lyp setter, so text that does not convert fails inside that base
                ' helper before the row changes.
                Me.Empresa_lyp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    '	"NumProd_lyp"
    Public Overridable Property s_NumProd_lyp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumProd_lyp) = True Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProd_lyp, ColumnNames.NumProd_lyp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumProd_lyp)
            Else
                Me.NumProd_lyp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    '	"Campo_lyp"
    Public Overridable Property s_Campo_lyp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Campo_lyp) = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Campo_lyp, ColumnNames.Campo_lyp))
            End If
        End Get
        Set(ByVal Value As String)
            ' For the string columns an empty string can't be stored through this property: it
            ' always becomes a null column.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Campo_lyp)
            Else
                Me.Campo_lyp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    '	"Tipo_Lyp"
    Public Overridable Property s_Tipo_Lyp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_Lyp) = True Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_Lyp, ColumnNames.Tipo_Lyp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_Lyp)
            Else
                Me.Tipo_Lyp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    '	"Desc_Lyp"
    Public Overridable Property s_Desc_Lyp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Desc_Lyp) = True Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Desc_Lyp, ColumnNames.Desc_Lyp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Desc_Lyp)
            Else
                Me.Desc_Lyp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    '	"Ordem_lyp"
    Public Overridable Property s_Ordem_lyp() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Ordem_lyp) = True Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Ordem_lyp, ColumnNames.Ordem_lyp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Ordem_lyp)
            Else
                Me.Ordem_lyp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Loads every row of the table with an unfiltered SELECT; the result of LoadFromSql is
    ''' returned unchanged.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

    End Function

#Region "Parameters"
    ''' <summary>
    ''' Each shared property calls CriaADODBAParameter on every read, giving the column's parameter
    ''' name, SQL type and size; the where, aggregate, join, key-load and command code all get their
    ''' parameters here.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

#Region "Empresa_lyp"
        Public Shared ReadOnly Property Empresa_lyp As UAUADODB.Parameter
            Get
                ' The integer columns pass size 0, while the two varchar columns pass their
                ' lengths.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_lyp", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
#End Region

#Region "NumProd_lyp"
        Public Shared ReadOnly Property NumProd_lyp As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProd_lyp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
#End Region

#Region "Campo_lyp"
        Public Shared ReadOnly Property Campo_lyp As UAUADODB.Parameter
            Get
                ' Campo_lyp is declared as VarChar of length 64.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Campo_lyp", System.Data.SqlDbType.VarChar, 64)
            End Get
        End Property
#End Region

#Region "Tipo_Lyp"
        Public Shared ReadOnly Property Tipo_Lyp As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_Lyp", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
#End Region

#Region "Desc_Lyp"
        Public Shared ReadOnly Property Desc_Lyp As UAUADODB.Parameter
            Get
                ' Desc_Lyp is declared as VarChar of length 15.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Desc_Lyp", System.Data.SqlDbType.VarChar, 15)
            End Get
        End Property
#End Region

#Region "Ordem_lyp"
        Public Shared ReadOnly Property Ordem_lyp As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Ordem_lyp", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
#End Region

    End Class
#End Region

#Region "Columns Enum"

    ''' <summary>
    ''' Compile-time constants for the six column names, used as keys for fields, null checks and
    ''' join conditions; each one matches its parameter name with the leading @ removed.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const Empresa_lyp As String = "Empresa_lyp"
        Public Const NumProd_lyp As String = "NumProd_lyp"
        Public Const Campo_lyp As String = "Campo_lyp"
        Public Const Tipo_Lyp As String = "Tipo_Lyp"
        Public Const Desc_Lyp As String = "Desc_Lyp"
        Public Const Ordem_lyp As String = "Ordem_lyp"

    End Class

    ''' <summary>
    ''' A COM-visible copy of ColumnNames: constants can't be reached through COM, so the same names
    ''' come back as instance properties, reached through ColumnNamesCOM.
    ''' </summary>
    <ComClass()>
    Public Class LayoutPersonalizacaoColumnNames

        Public ReadOnly Property Empresa_lyp As String
            Get
                Return "Empresa_lyp"
            End Get
        End Property

        Public ReadOnly Property NumProd_lyp As String
            Get
                Return "NumProd_lyp"
            End Get
        End Property

        Public ReadOnly Property Campo_lyp As String
            Get
                Return "Campo_lyp"
            End Get
        End Property

        Public ReadOnly Property Tipo_Lyp As String
            Get
                Return "Tipo_Lyp"
            End Get
        End Property

        Public ReadOnly Property Desc_Lyp As String
            Get
                Return "Desc_Lyp"
            End Get
        End Property

        Public ReadOnly Property Ordem_lyp As String
            Get
                Return "Ordem_lyp"
            End Get
        End Property

    End Class
#End Region

#Region "MyFields"
    ''' <summary>
    ''' Private to the entity; its six properties only store and return Field references, and fill
    ''' or reuse of the slots happens wherever GetField uses them.
    ''' </summary>
    Private Class MyFields

        Private _Empresa_lyp As UAUADODB.Field
        Private _NumProd_lyp As UAUADODB.Field
        Private _Campo_lyp As UAUADODB.Field
        Private _Tipo_Lyp As UAUADODB.Field
        Private _Desc_Lyp As UAUADODB.Field
        Private _Ordem_lyp As UAUADODB.Field

        Public Property Empresa_lyp As UAUADODB.Field
            Get
                Return _Empresa_lyp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Empresa_lyp = Value
            End Set
        End Property

        Public Property NumProd_lyp As UAUADODB.Field
            Get
                Return _NumProd_lyp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumProd_lyp = Value
            End Set
        End Property

        Public Property Campo_lyp As UAUADODB.Field
            Get
                Return _Campo_lyp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Campo_lyp = Value
            End Set
        End Property

        Public Property Tipo_Lyp As UAUADODB.Field
            Get
                Return _Tipo_Lyp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Tipo_Lyp = Value
            End Set
        End Property

        Public Property Desc_Lyp As UAUADODB.Field
            Get
                Return _Desc_Lyp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Desc_Lyp = Value
            End Set
        End Property

        Public Property Ordem_lyp As UAUADODB.Field
            Get
                Return _Ordem_lyp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Ordem_lyp = Value
            End Set
        End Property

    End Class
#End Region

#Region "Methods"

    ''' <summary>
    ''' Overrides the base AddNew only to pass the call straight through, which lets the Overloads
    ''' keyword sit beside the Info-based AddNew below.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads rows by the four key columns. The parameter declarations come first, then the SELECT,
    ''' and the key predicate from GetWherePrimaryKey is appended last when LoadFromSql is called.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Campo_lyp As System.String, ByVal Empresa_lyp As System.Int16, ByVal NumProd_lyp As System.Int32, ByVal Tipo_Lyp As System.Byte) As Boolean

        Dim dicParametros As ListDictionary = New ListDictionary()
        Dim sqlWhere As String = ""
        ' The dictionary maps each key parameter definition to its value, and the same dictionary
        ' goes to LoadFromSql, so declarations and values are built from one set of entries.
        dicParametros.Add(_LayoutPersonalizacao.Parameters.Empresa_lyp, Empresa_lyp)
        dicParametros.Add(_LayoutPersonalizacao.Parameters.NumProd_lyp, NumProd_lyp)
        dicParametros.Add(_LayoutPersonalizacao.Parameters.Campo_lyp, Campo_lyp)
        dicParametros.Add(_LayoutPersonalizacao.Parameters.Tipo_Lyp, Tipo_Lyp)

        Dim strParams As String
        strParams = UAUADODBUtil.CriaDeclaracaoParametros(dicParametros)
        ' sqlWhere is still empty here, so the text ends with "WHERE " and the predicate is joined
        ' on at the call below.
        strParams = strParams + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere

        ' Assigned after strParams is built, which is why it is concatenated separately in the
        ' LoadFromSql call.
        sqlWhere = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strParams & sqlWhere, dicParametros)

    End Function

    ''' <summary>
    ''' Created on the first ColumnNamesCOM call and returned on every later one.
    ''' </summary>
    Private objColumnNamesCOM As LayoutPersonalizacaoColumnNames

    Public Function ColumnNamesCOM() As LayoutPersonalizacaoColumnNames
        If objColumnNamesCOM Is Nothing Then
            objColumnNamesCOM = New LayoutPersonalizacaoColumnNames()
        End If
        Return (objColumnNamesCOM)
    End Function
#End Region

    ''' <summary>
    ''' Builds a positional INSERT from the six parameters that CreateParameters appends, so the
    ''' column list and the placeholders always follow the same order and count.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim p1 As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim p2 As System.Text.StringBuilder = New System.Text.StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        ' With Empresa_lyp and NumProd_lyp first, p1 grows as "[Empresa_lyp],[NumProd_lyp]," and
        ' p2 as "?,?,", one pair for each parameter.
        For Each p As UAUADODB.Parameter In cmd.Parameters
            p1.Append("[")
            p1.Append(p.Name.Replace("@", ""))
            p1.Append("],")
            p2.Append("?,")
        Next

        ' Taking Length - 1 characters drops the trailing comma; for six parameters p2 becomes
        ' "?,?,?,?,?,?", and the insert as a whole reads INSERT INTO [LayoutPersonalizacao] (cols)
        ' VALUES (?,?,?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, p1.ToString(0, p1.Length - 1), p2.ToString(0, p2.Length - 1))

        Return (cmd)

    End Function

    ''' <summary>
    ''' Appends all six parameters and lets GetSQLUpdate write the SQL text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return (cmd)

    End Function

    ''' <summary>
    ''' Only the four key parameters are appended, matching the four columns that GetWherePrimaryKey
    ''' can refer to in the DELETE predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim p As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_LayoutPersonalizacao.Parameters.Empresa_lyp)
        cmd.Parameters.Append(_LayoutPersonalizacao.Parameters.NumProd_lyp)
        cmd.Parameters.Append(_LayoutPersonalizacao.Parameters.Campo_lyp)
        cmd.Parameters.Append(_LayoutPersonalizacao.Parameters.Tipo_Lyp)

        ' The parameter declaration text goes first, and the DELETE statement is appended after
        ' it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return (cmd)

    End Function

    ''' <summary>
    ''' The append order (Empresa_lyp, NumProd_lyp, Campo_lyp, Tipo_Lyp, Desc_Lyp, Ordem_lyp) fixes
    ''' the column order of the INSERT text and the order of the update command's parameters.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_LayoutPersonalizacao.Parameters.Empresa_lyp)

        cmd.Parameters.Append(_LayoutPersonalizacao.Parameters.NumProd_lyp)

        cmd.Parameters.Append(_LayoutPersonalizacao.Parameters.Campo_lyp)

        cmd.Parameters.Append(_LayoutPersonalizacao.Parameters.Tipo_Lyp)

        cmd.Parameters.Append(_LayoutPersonalizacao.Parameters.Desc_Lyp)

        cmd.Parameters.Append(_LayoutPersonalizacao.Parameters.Ordem_lyp)

    End Sub

    ''' <summary>
    ''' Lists the four key columns, with Campo_lyp first, unlike the parameter order used elsewhere
    ''' in this class.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' In VB, Dim keys(3) gives the upper bound, so the array has four slots, indexes 0 through
        ' 3.
        Dim keys(3) As System.String

        keys(0) = "Campo_lyp"
        keys(1) = "Empresa_lyp"
        keys(2) = "NumProd_lyp"
        keys(3) = "Tipo_Lyp"

        Return (keys)

    End Function

    ''' <summary>
    ''' Item moves the cursor by rewinding and then stepping forward, so the cost grows with
    ''' Index. Index 2 means a rewind and two MoveNext calls, which lands on the third row. An
    ''' Index of RowCount or more steps to the last row. For example, with RowCount 5 and Index
    ''' 7 it makes four MoveNext calls. A zero or negative Index leaves the cursor on the first
    ''' row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' With no rows RowCount is 0, so every Index takes this branch: a Rewind, then no MoveNext
        ' at all because the loop runs from 0 to -2.
        If Index >= Me.RowCount Then
            MyBase.Rewind()
            ' RowCount - 1 steps from the first row reach the last one; with RowCount 5 the loop
            ' runs for iCont 0 through 3.
            For iCont As Integer = 0 To Me.RowCount - 2
                MyBase.MoveNext()
            Next
            Exit Sub
        End If

        If Index <= 0 Then
            MyBase.Rewind()
            Exit Sub
        End If

        MyBase.Rewind()
        ' Index steps after Rewind reach the row at that zero-based position, because both early
        ' branches have already handled the values outside the range.
        For iCont As Integer = 0 To Index - 1
            MyBase.MoveNext()
        Next

    End Sub

#Region "Joins"

    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list and offers typed join conditions on this table's
    ''' columns, plus result-column and custom condition helpers.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' Passes the column name straight on to the wrapped JoinParameter, which adds it to the
        ''' joined table's result columns.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the shared condition dictionary and the six cached conditions together; if only
        ''' the dictionary were cleared, the properties would keep returning conditions that are no
        ''' longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_lyp_J = Nothing
            Me._NumProd_lyp_J = Nothing
            Me._Campo_lyp_J = Nothing
            Me._Tipo_Lyp_J = Nothing
            Me._Desc_Lyp_J = Nothing
            Me._Ordem_lyp_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates a condition keyed by column name. When an existing key is found it is
        ''' returned as it is, so the Operand given in the call doesn't replace the stored one.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim objJoinCondition As JoinCondition
            Dim strColumnName As String
            ' Without a source clause the key is the bare column, so @Campo_lyp gives Campo_lyp.
            ' With a source clause aliased L2 it gives [L2].[Campo_lyp].
            If FromJoinClause Is Nothing Then
                strColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                strColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            If Me._joinparameter.JoinConditions.ContainsKey(strColumnName) Then
                objJoinCondition = Me._joinparameter.JoinConditions(strColumnName)
            Else
                ' Built with an empty string and Nothing in the last two arguments, while the
                ' tear-off conditions pass the table name as the last argument.
                objJoinCondition = New JoinCondition(strColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(objJoinCondition)
            End If
            Return objJoinCondition
        End Function

        ''' <summary>
        ''' Cached on this JoinClause instance only; the tear-off looks the column up in
        ''' JoinConditions first, so a new wrapper still finds the existing condition.
        ''' </summary>
        Public ReadOnly Property Empresa_lyp() As JoinCondition
            Get
                If Me._Empresa_lyp_J Is Nothing Then
                    Me._Empresa_lyp_J = TearOff.Empresa_lyp
                End If
                Return Me._Empresa_lyp_J
            End Get
        End Property

        Public ReadOnly Property NumProd_lyp() As JoinCondition
            Get
                If Me._NumProd_lyp_J Is Nothing Then
                    Me._NumProd_lyp_J = TearOff.NumProd_lyp
                End If
                Return Me._NumProd_lyp_J
            End Get
        End Property

        Public ReadOnly Property Campo_lyp() As JoinCondition
            Get
                If Me._Campo_lyp_J Is Nothing Then
                    Me._Campo_lyp_J = TearOff.Campo_lyp
                End If
                Return Me._Campo_lyp_J
            End Get
        End Property

        Public ReadOnly Property Tipo_Lyp() As JoinCondition
            Get
                If Me._Tipo_Lyp_J Is Nothing Then
                    Me._Tipo_Lyp_J = TearOff.Tipo_Lyp
                End If
                Return Me._Tipo_Lyp_J
            End Get
        End Property

        Public ReadOnly Property Desc_Lyp() As JoinCondition
            Get
                If Me._Desc_Lyp_J Is Nothing Then
                    Me._Desc_Lyp_J = TearOff.Desc_Lyp
                End If
                Return Me._Desc_Lyp_J
            End Get
        End Property

        Public ReadOnly Property Ordem_lyp() As JoinCondition
            Get
                If Me._Ordem_lyp_J Is Nothing Then
                    Me._Ordem_lyp_J = TearOff.Ordem_lyp
                End If
                Return Me._Ordem_lyp_J
            End Get
        End Property

        ''' <summary>
        ''' Each property finds the condition stored in JoinConditions under the bare column name
        ''' and creates one only when none exists, so repeated reads never add a duplicate for that
        ''' column.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_lyp() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_lyp) Then
                        objJoinCondition = Me._clause.JoinConditions(ColumnNames.Empresa_lyp)
                    Else
                        ' A new condition starts with the Equal operand, the column's parameter
                        ' definition and the table name LayoutPersonalizacao as its last argument.
                        objJoinCondition = New JoinCondition(ColumnNames.Empresa_lyp, Parameters.Empresa_lyp, "", WhereParameter.Operand.Equal, False, Nothing, "LayoutPersonalizacao")
                        Me._clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property NumProd_lyp() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProd_lyp) Then
                        objJoinCondition = Me._clause.JoinConditions(ColumnNames.NumProd_lyp)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.NumProd_lyp, Parameters.NumProd_lyp, "", WhereParameter.Operand.Equal, False, Nothing, "LayoutPersonalizacao")
                        Me._clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property Campo_lyp() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Campo_lyp) Then
                        objJoinCondition = Me._clause.JoinConditions(ColumnNames.Campo_lyp)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.Campo_lyp, Parameters.Campo_lyp, "", WhereParameter.Operand.Equal, False, Nothing, "LayoutPersonalizacao")
                        Me._clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property Tipo_Lyp() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_Lyp) Then
                        objJoinCondition = Me._clause.JoinConditions(ColumnNames.Tipo_Lyp)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.Tipo_Lyp, Parameters.Tipo_Lyp, "", WhereParameter.Operand.Equal, False, Nothing, "LayoutPersonalizacao")
                        Me._clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property Desc_Lyp() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Desc_Lyp) Then
                        objJoinCondition = Me._clause.JoinConditions(ColumnNames.Desc_Lyp)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.Desc_Lyp, Parameters.Desc_Lyp, "", WhereParameter.Operand.Equal, False, Nothing, "LayoutPersonalizacao")
                        Me._clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Public ReadOnly Property Ordem_lyp() As JoinCondition
                Get
                    Dim objJoinCondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ordem_lyp) Then
                        objJoinCondition = Me._clause.JoinConditions(ColumnNames.Ordem_lyp)
                    Else
                        objJoinCondition = New JoinCondition(ColumnNames.Ordem_lyp, Parameters.Ordem_lyp, "", WhereParameter.Operand.Equal, False, Nothing, "LayoutPersonalizacao")
                        Me._clause.AddJoinCondition(objJoinCondition)
                    End If
                    Return objJoinCondition
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        Private _Empresa_lyp_J As JoinCondition = Nothing
        Private _NumProd_lyp_J As JoinCondition = Nothing
        Private _Campo_lyp_J As JoinCondition = Nothing
        Private _Tipo_Lyp_J As JoinCondition = Nothing
        Private _Desc_Lyp_J As JoinCondition = Nothing
        Private _Ordem_lyp_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Adds alias-based access to the inherited list of join parameters; it is the object
    ''' registered with the Query through Joins.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim objJoinClause As JoinClause
                If MyBase.Contains(JoinedAlias) Then
                    ' Each lookup returns a new JoinClause around the stored JoinParameter, so
                    ' state lives in the parameter and not in the wrapper. An unknown alias gives
                    ' Nothing rather than an exception.
                    objJoinClause = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    objJoinClause = Nothing
                End If
                Return objJoinClause
            End Get
        End Property

    End Class

    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' The proxy is created and passed to Query.SetJoins once, on the first read, so later
            ' reads return the same list the Query already holds.
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If
            Return (_joins)
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Runs the not-null check; any exception it raises is rethrown unchanged to the caller.
    ''' </summary>
    Private Sub ValidaDados(ByVal objLayoutPersonalizacaoInfo As LayoutPersonalizacaoInfo)
        Try
            ValidaDadosNotNull(objLayoutPersonalizacaoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Takes the four key values but checks nothing, so a delete is never stopped at this point.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Campo_lyp As System.String, ByVal Empresa_lyp As System.Int16, ByVal NumProd_lyp As System.Int32, ByVal Tipo_Lyp As System.Byte)
        ' nao ha validacao de delecao

    End Sub

    ''' <summary>
    ''' Collects the names of the missing required columns as a comma-separated list, such as
    ''' "Campo_lyp,", and throws one ExceptionValoresInvalidos naming all of them. Only Campo_lyp is
    ''' checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objLayoutPersonalizacaoInfo As LayoutPersonalizacaoInfo)
        Dim ColunasInvalidas As String = ""
        Try

            If objLayoutPersonalizacaoInfo.Campo_lyp Is Nothing Then
                ColunasInvalidas += "Campo_lyp,"
            End If

            ' Throws only when at least one name was collected, so a valid Info returns without
            ' side effects.
            If ColunasInvalidas <> "" Then
                Throw New ExceptionValoresInvalidos("", ColunasInvalidas)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Validates the Info and then writes its values into the current row. If a row with the same
    ''' key is already loaded, that row is overwritten; otherwise a new row is added first.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objLayoutPersonalizacaoInfo As LayoutPersonalizacaoInfo)

        Try
            'validar o info
            ValidaDados(objLayoutPersonalizacaoInfo)
            'procurar para ver se existe ja igual

            'se nao achar fazer o AddNew mesmo (vai ver isso ao se fazer o update)
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the view onto the matching row; EOF afterwards means no
                ' row has that key, so only then is a new row added.
                MyBase.FindByPrimaryKey(objLayoutPersonalizacaoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            'passar os valores do info para o objeto da classe (se nao for Null)
            Me.Empresa_lyp = objLayoutPersonalizacaoInfo.Empresa_lyp
            Me.NumProd_lyp = objLayoutPersonalizacaoInfo.NumProd_lyp
            Me.Campo_lyp = objLayoutPersonalizacaoInfo.Campo_lyp
            Me.Tipo_Lyp = objLayoutPersonalizacaoInfo.Tipo_Lyp
            ' Desc_Lyp is the only column whose null state is carried across. A null in the Info
            ' sets the row's column to null instead of copying a value.
            If objLayoutPersonalizacaoInfo.IsColumnNull(objLayoutPersonalizacaoInfo.ColumnNames().Desc_Lyp) Then
                Me.SetColumnNull(objLayoutPersonalizacaoInfo.ColumnNames().Desc_Lyp)
            Else
                Me.Desc_Lyp = objLayoutPersonalizacaoInfo.Desc_Lyp
            End If
            Me.Ordem_lyp = objLayoutPersonalizacaoInfo.Ordem_lyp

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Validates before handing the Info to the base Insert, so a missing Campo_lyp stops the
    ''' insert before the base class sees it.
    ''' </summary>
    Public Sub Insert(ByVal objLayoutPersonalizacaoInfo As LayoutPersonalizacaoInfo)

        Try
            'validar o info
            ValidaDados(objLayoutPersonalizacaoInfo)
            MyBase.Insert(objLayoutPersonalizacaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Same order as Insert: the Info is validated and only then passed to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objLayoutPersonalizacaoInfo As LayoutPersonalizacaoInfo)

        Try

            ValidaDados(objLayoutPersonalizacaoInfo)
            MyBase.Alter(objLayoutPersonalizacaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Builds an Info holding only the four key values and forwards it to the Info-based Delete, so
    ''' both overloads take the same path.
    ''' </summary>
    Public Sub Delete(ByVal Campo_lyp As System.String, ByVal Empresa_lyp As System.Int16, ByVal NumProd_lyp As System.Int32, ByVal Tipo_Lyp As System.Byte)

        Try
            ValidaDELETE(Campo_lyp, Empresa_lyp, NumProd_lyp, Tipo_Lyp)

            Dim objLayoutPersonalizacaoInfo As LayoutPersonalizacaoInfo = New LayoutPersonalizacaoInfo()
            objLayoutPersonalizacaoInfo.Empresa_lyp = Empresa_lyp
            objLayoutPersonalizacaoInfo.NumProd_lyp = NumProd_lyp
            objLayoutPersonalizacaoInfo.Campo_lyp = Campo_lyp
            objLayoutPersonalizacaoInfo.Tipo_Lyp = Tipo_Lyp
            Delete(objLayoutPersonalizacaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same row from the rows loaded in this
    ''' entity so the local data matches the table.
    ''' </summary>
    Public Sub Delete(ByVal objLayoutPersonalizacaoInfo As LayoutPersonalizacaoInfo)

        Dim objLayoutPersonalizacao As LayoutPersonalizacao = New LayoutPersonalizacao()

        Try
            'validar o info
            ValidaDELETE(objLayoutPersonalizacaoInfo.Campo_lyp, objLayoutPersonalizacaoInfo.Empresa_lyp, objLayoutPersonalizacaoInfo.NumProd_lyp, objLayoutPersonalizacaoInfo.Tipo_Lyp)

            MyBase.Delete(objLayoutPersonalizacaoInfo)

            ' With no rows loaded there is nothing to sync, and the position and filter are left
            ' untouched.
            If Me.RowCount <> 0 Then
                ' Saves the cursor position and filter because FindByPrimaryKey moves the view;
                ' RestaurarPosicaoFiltro puts them back afterwards.
                Me.ArmazenarPosicaoEFiltro()

                Dim objLayoutPersonalizacaoInfo1 As LayoutPersonalizacaoInfo = New LayoutPersonalizacaoInfo()
                objLayoutPersonalizacaoInfo1.Empresa_lyp = objLayoutPersonalizacaoInfo.Empresa_lyp
                objLayoutPersonalizacaoInfo1.NumProd_lyp = objLayoutPersonalizacaoInfo.NumProd_lyp
                objLayoutPersonalizacaoInfo1.Campo_lyp = objLayoutPersonalizacaoInfo.Campo_lyp
                objLayoutPersonalizacaoInfo1.Tipo_Lyp = objLayoutPersonalizacaoInfo.Tipo_Lyp
                ' Searches with a separate Info that holds only the four key values.
                Me.FindByPrimaryKey(objLayoutPersonalizacaoInfo1)
                If Me.DefaultView.EOF = False Then
                    ' Deletes the current row and accepts that change at once, so the removal is
                    ' not left pending for a later update.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info. When the view is at BOF or EOF, so that there
    ''' is no current row, the info comes back with no values set.
    ''' </summary>
    Public Function GetInfoData() As LayoutPersonalizacaoInfo

        Dim objLayoutPersonalizacaoInfo As LayoutPersonalizacaoInfo = New LayoutPersonalizacaoInfo()

        'passar os dados da classe para o Info

        If (Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False) Then

            objLayoutPersonalizacaoInfo.Empresa_lyp = Me.Empresa_lyp
            objLayoutPersonalizacaoInfo.NumProd_lyp = Me.NumProd_lyp
            objLayoutPersonalizacaoInfo.Campo_lyp = Me.Campo_lyp
            objLayoutPersonalizacaoInfo.Tipo_Lyp = Me.Tipo_Lyp
            ' Desc_Lyp is copied only when the column is not null, so a null description leaves
            ' the Info's Desc_Lyp unset, matching how AddNew reads it back.
            If Not Me.IsColumnNull(ColumnNames.Desc_Lyp) Then
                objLayoutPersonalizacaoInfo.Desc_Lyp = Me.Desc_Lyp
            End If
            objLayoutPersonalizacaoInfo.Ordem_lyp = Me.Ordem_lyp
        End If

        GetInfoData = objLayoutPersonalizacaoInfo

    End Function

End Class
