' Maps the PropostaCustasRetencaoParcela table onto a SqlClientEntity. Each of its seven columns
' is exposed as a typed property and a string property over the base class's ADO recordset view,
' and the class builds INSERT, UPDATE and DELETE commands keyed on NumPropPcr_pcrp and
' NumParc_pcrp. Queries are composed through the Where, Aggregate and Joins members, whose column
' properties register parameters on the shared MyBase.Query object. Parameters supplies the ADO
' parameter for each column and ColumnNames supplies its name, and the load, command and join code
' all reuse both. The Info-based AddNew, Insert, Alter and Delete validate a
' PropostaCustasRetencaoParcelaInfo before handing it to the base class, and GetInfoData copies
' the current row back out.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so it is used only through a derived class. The QuerySource set in the
''' constructor is the table name that every generated statement concatenates in. The join tear-offs
''' are the exception: they write the table name literally.
''' </summary>
Public MustInherit Class _PropostaCustasRetencaoParcela
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource must be set before any load or command builder runs, since each one
        ' concatenates it into its SQL text.
        Me.QuerySource = "PropostaCustasRetencaoParcela"
    End Sub

    ''' <summary>
    ''' Passes Nothing as the parameter list, so the statement is plain text with no parameter
    ''' declarations: SELECT * FROM PropostaCustasRetencaoParcela. The return value is whatever
    ''' LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row whose composite key matches both arguments. The dictionary maps each key's
    ''' Parameter to its value, NumPropPcr_pcrp first, so the values travel as parameters rather
    ''' than as SQL text. CriaDeclaracaoParametros turns the dictionary into a text prefix that is
    ''' placed before the SELECT.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumParc_pcrp As String, ByVal NumPropPcr_pcrp As Integer) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""
        parametros.Add(Parameters.NumPropPcr_pcrp, NumPropPcr_pcrp)
        parametros.Add(Parameters.NumParc_pcrp, NumParc_pcrp)
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' strWhere is still empty at this point, so the text ends at "WHERE ". The key condition
        ' is fetched from GetWherePrimaryKey afterwards and appended only inside the LoadFromSql
        ' call. The result is the declaration prefix, then SELECT * FROM
        ' [PropostaCustasRetencaoParcela] WHERE, then the key condition.
        strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        strWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strSql & strWhere, parametros, CommandTypeEnum.adCmdText)
    End Function

    Public Function ColumnNamesCOM() As PropostaCustasRetencaoParcelaColumnNames
        ' A Static local in an instance method lives per instance. Each entity therefore builds
        ' one PropostaCustasRetencaoParcelaColumnNames on its first call and returns that same
        ' object on every later call.
        Static objColumnNames As PropostaCustasRetencaoParcelaColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New PropostaCustasRetencaoParcelaColumnNames()
        End If
        Return objColumnNames
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE conditions for the entity passed in. Every condition it creates is stored on
    ''' that entity's Query together with its QuerySource. The clause itself keeps only cached
    ''' references to those conditions, not the conditions.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and kept for the life of the clause.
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
        ''' Each property here registers a fresh condition on every read. Reading NumParc_pcrp twice
        ''' through the tear-off adds two Equal conditions on that column to the query, which makes
        ''' it possible to test one column more than once.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumPropPcr_pcrp() As WhereParameter
                Get
                    ' The column name comes from ColumnNames and the ADO parameter from
                    ' Parameters, and the operand starts as Equal.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPropPcr_pcrp, Parameters.NumPropPcr_pcrp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_pcrp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_pcrp, Parameters.NumParc_pcrp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapRepasse_pcrp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapRepasse_pcrp, Parameters.CapRepasse_pcrp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVenc_pcrp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataVenc_pcrp, Parameters.DataVenc_pcrp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValRetencao_pcrp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValRetencao_pcrp, Parameters.ValRetencao_pcrp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobrarTxAdm_pcrp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CobrarTxAdm_pcrp, Parameters.CobrarTxAdm_pcrp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobrarCPMF_pcrp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CobrarCPMF_pcrp, Parameters.CobrarCPMF_pcrp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Reads the tear-off only on first access and caches the result. Later reads return the
        ''' same WhereParameter, so the query gets one condition for this column however often it is
        ''' read. The six column properties after it follow the same pattern.
        ''' </summary>
        Public ReadOnly Property NumPropPcr_pcrp() As WhereParameter 
            Get
                If _NumPropPcr_pcrp_W Is Nothing Then
                    _NumPropPcr_pcrp_W = TearOff.NumPropPcr_pcrp
                End If
                Return _NumPropPcr_pcrp_W
            End Get
        End Property

        Public ReadOnly Property NumParc_pcrp() As WhereParameter 
            Get
                If _NumParc_pcrp_W Is Nothing Then
                    _NumParc_pcrp_W = TearOff.NumParc_pcrp
                End If
                Return _NumParc_pcrp_W
            End Get
        End Property

        Public ReadOnly Property CapRepasse_pcrp() As WhereParameter 
            Get
                If _CapRepasse_pcrp_W Is Nothing Then
                    _CapRepasse_pcrp_W = TearOff.CapRepasse_pcrp
                End If
                Return _CapRepasse_pcrp_W
            End Get
        End Property

        Public ReadOnly Property DataVenc_pcrp() As WhereParameter 
            Get
                If _DataVenc_pcrp_W Is Nothing Then
                    _DataVenc_pcrp_W = TearOff.DataVenc_pcrp
                End If
                Return _DataVenc_pcrp_W
            End Get
        End Property

        Public ReadOnly Property ValRetencao_pcrp() As WhereParameter 
            Get
                If _ValRetencao_pcrp_W Is Nothing Then
                    _ValRetencao_pcrp_W = TearOff.ValRetencao_pcrp
                End If
                Return _ValRetencao_pcrp_W
            End Get
        End Property

        Public ReadOnly Property CobrarTxAdm_pcrp() As WhereParameter 
            Get
                If _CobrarTxAdm_pcrp_W Is Nothing Then
                    _CobrarTxAdm_pcrp_W = TearOff.CobrarTxAdm_pcrp
                End If
                Return _CobrarTxAdm_pcrp_W
            End Get
        End Property

        Public ReadOnly Property CobrarCPMF_pcrp() As WhereParameter 
            Get
                If _CobrarCPMF_pcrp_W Is Nothing Then
                    _CobrarCPMF_pcrp_W = TearOff.CobrarCPMF_pcrp
                End If
                Return _CobrarCPMF_pcrp_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. Nothing means no condition has been registered through this
        ''' clause since it was created or since the last WhereClauseReset.
        ''' </summary>
        Private _NumPropPcr_pcrp_W As WhereParameter = Nothing
        Private _NumParc_pcrp_W As WhereParameter = Nothing
        Private _CapRepasse_pcrp_W As WhereParameter = Nothing
        Private _DataVenc_pcrp_W As WhereParameter = Nothing
        Private _ValRetencao_pcrp_W As WhereParameter = Nothing
        Private _CobrarTxAdm_pcrp_W As WhereParameter = Nothing
        Private _CobrarCPMF_pcrp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the seven caches and then flushes every where parameter on the entity's Query,
        ''' including those added through TearOff, so the next column read starts a new condition.
        ''' If only the caches were cleared, the old conditions would stay in the query and new
        ''' reads would add more beside them.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumPropPcr_pcrp_W = Nothing
            _NumParc_pcrp_W = Nothing
            _CapRepasse_pcrp_W = Nothing
            _DataVenc_pcrp_W = Nothing
            _ValRetencao_pcrp_W = Nothing
            _CobrarTxAdm_pcrp_W = nothing
            _CobrarCPMF_pcrp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first read. Its caches persist across queries until
    ''' WhereClauseReset is called.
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
    ''' Mirrors WhereClause for aggregates. Each parameter goes to the entity's Query through
    ''' AddAggregateParameter, which, unlike the where path, is not given the QuerySource.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' As with the where tear-off, every property read here appends a new AggregateParameter.
        ''' Reading CapRepasse_pcrp twice therefore aggregates that column twice.
        ''' </summary>
        <ComVisible(False)> 
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumPropPcr_pcrp() As AggregateParameter
                Get
                    ' The local is named where but holds an AggregateParameter, built only from
                    ' the column name and its ADO parameter, with no operand.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPropPcr_pcrp, Parameters.NumPropPcr_pcrp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_pcrp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_pcrp, Parameters.NumParc_pcrp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapRepasse_pcrp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapRepasse_pcrp, Parameters.CapRepasse_pcrp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVenc_pcrp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataVenc_pcrp, Parameters.DataVenc_pcrp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValRetencao_pcrp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValRetencao_pcrp, Parameters.ValRetencao_pcrp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobrarTxAdm_pcrp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CobrarTxAdm_pcrp, Parameters.CobrarTxAdm_pcrp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobrarCPMF_pcrp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CobrarCPMF_pcrp, Parameters.CobrarCPMF_pcrp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Cached on first read, so repeated reads return the same AggregateParameter and add it to
        ''' the query once. The six properties after it work the same way.
        ''' </summary>
        Public ReadOnly Property NumPropPcr_pcrp() As AggregateParameter 
            Get
                If _NumPropPcr_pcrp_W Is Nothing Then
                    _NumPropPcr_pcrp_W = TearOff.NumPropPcr_pcrp
                End If
                Return _NumPropPcr_pcrp_W
            End Get
        End Property

        Public ReadOnly Property NumParc_pcrp() As AggregateParameter 
            Get
                If _NumParc_pcrp_W Is Nothing Then
                    _NumParc_pcrp_W = TearOff.NumParc_pcrp
                End If
                Return _NumParc_pcrp_W
            End Get
        End Property

        Public ReadOnly Property CapRepasse_pcrp() As AggregateParameter 
            Get
                If _CapRepasse_pcrp_W Is Nothing Then
                    _CapRepasse_pcrp_W = TearOff.CapRepasse_pcrp
                End If
                Return _CapRepasse_pcrp_W
            End Get
        End Property

        Public ReadOnly Property DataVenc_pcrp() As AggregateParameter 
            Get
                If _DataVenc_pcrp_W Is Nothing Then
                    _DataVenc_pcrp_W = TearOff.DataVenc_pcrp
                End If
                Return _DataVenc_pcrp_W
            End Get
        End Property

        Public ReadOnly Property ValRetencao_pcrp() As AggregateParameter 
            Get
                If _ValRetencao_pcrp_W Is Nothing Then
                    _ValRetencao_pcrp_W = TearOff.ValRetencao_pcrp
                End If
                Return _ValRetencao_pcrp_W
            End Get
        End Property

        Public ReadOnly Property CobrarTxAdm_pcrp() As AggregateParameter 
            Get
                If _CobrarTxAdm_pcrp_W Is Nothing Then
                    _CobrarTxAdm_pcrp_W = TearOff.CobrarTxAdm_pcrp
                End If
                Return _CobrarTxAdm_pcrp_W
            End Get
        End Property

        Public ReadOnly Property CobrarCPMF_pcrp() As AggregateParameter 
            Get
                If _CobrarCPMF_pcrp_W Is Nothing Then
                    _CobrarCPMF_pcrp_W = TearOff.CobrarCPMF_pcrp
                End If
                Return _CobrarCPMF_pcrp_W
            End Get
        End Property

        Private _NumPropPcr_pcrp_W As AggregateParameter = Nothing
        Private _NumParc_pcrp_W As AggregateParameter = Nothing
        Private _CapRepasse_pcrp_W As AggregateParameter = Nothing
        Private _DataVenc_pcrp_W As AggregateParameter = Nothing
        Private _ValRetencao_pcrp_W As AggregateParameter = Nothing
        Private _CobrarTxAdm_pcrp_W As AggregateParameter = Nothing
        Private _CobrarCPMF_pcrp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and then the query's aggregate list, so the two stay in step. Where
        ''' conditions are left untouched.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumPropPcr_pcrp_W = Nothing
            _NumParc_pcrp_W = Nothing
            _CapRepasse_pcrp_W = Nothing
            _DataVenc_pcrp_W = Nothing
            _ValRetencao_pcrp_W = Nothing
            _CobrarTxAdm_pcrp_W = Nothing
            _CobrarCPMF_pcrp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created on first read, one per entity, and reused until the entity is discarded.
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

#Region "PropostaCustasRetencaoParcelaColumnNames Class"
    ''' <summary>
    ''' COM-visible copy of the column names, returning the same strings as the ColumnNames
    ''' constants. COM clients reach it through ColumnNamesCOM, because the constant class is hidden
    ''' from COM.
    ''' </summary>
    <ComClass()> Public Class PropostaCustasRetencaoParcelaColumnNames
        Public ReadOnly Property NumPropPcr_pcrp() As String
            Get
                Return "NumPropPcr_pcrp"
            End Get
        End Property
        Public ReadOnly Property NumParc_pcrp() As String
            Get
                Return "NumParc_pcrp"
            End Get
        End Property
        Public ReadOnly Property CapRepasse_pcrp() As String
            Get
                Return "CapRepasse_pcrp"
            End Get
        End Property
        Public ReadOnly Property DataVenc_pcrp() As String
            Get
                Return "DataVenc_pcrp"
            End Get
        End Property
        Public ReadOnly Property ValRetencao_pcrp() As String
            Get
                Return "ValRetencao_pcrp"
            End Get
        End Property
        Public ReadOnly Property CobrarTxAdm_pcrp() As String
            Get
                Return "CobrarTxAdm_pcrp"
            End Get
        End Property
        Public ReadOnly Property CobrarCPMF_pcrp() As String
            Get
                Return "CobrarCPMF_pcrp"
            End Get
        End Property

    End Class
#End Region	

#Region "Parameters"
    ''' <summary>
    ''' Each shared property calls UAUADODBUtil.CriaADODBAParameter on every read instead of caching
    ''' a result. The names carry an @ prefix, which GetInsertCommand and AddJoinCondition strip to
    ''' recover the column name.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property NumPropPcr_pcrp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPropPcr_pcrp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumParc_pcrp() As UAUADODB.Parameter
            Get
                ' The VarChar parameters are given a size, 18 here and 30 for CapRepasse_pcrp. The
                ' fixed-width types pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@NumParc_pcrp", SqlDbType.VarChar, 18)
            End Get
        End Property

        Public Shared ReadOnly Property CapRepasse_pcrp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapRepasse_pcrp", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property DataVenc_pcrp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataVenc_pcrp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValRetencao_pcrp() As UAUADODB.Parameter
            Get
                ' Unlike the others, this one passes an ADO DataTypeEnum value instead of a
                ' SqlDbType, along with a fourth Short argument, so a different overload of
                ' CriaADODBAParameter builds it.
                Return UAUADODBUtil.CriaADODBAParameter("@ValRetencao_pcrp", DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

        Public Shared ReadOnly Property CobrarTxAdm_pcrp() As UAUADODB.Parameter
            Get
                ' Both Cobrar flags are TinyInt parameters, matching the Byte properties that read
                ' and write them.
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarTxAdm_pcrp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarCPMF_pcrp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarCPMF_pcrp", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' These constants are the keys for GetField, IsColumnNull, SetColumnNull and the join
    ''' dictionary. A renamed column must also change in PropostaCustasRetencaoParcelaColumnNames
    ''' and GetPrimaryKeyFields, which repeat the names as literals.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        Public Const NumPropPcr_pcrp As String = "NumPropPcr_pcrp"
        Public Const NumParc_pcrp As String = "NumParc_pcrp"
        Public Const CapRepasse_pcrp As String = "CapRepasse_pcrp"
        Public Const DataVenc_pcrp As String = "DataVenc_pcrp"
        Public Const ValRetencao_pcrp As String = "ValRetencao_pcrp"
        Public Const CobrarTxAdm_pcrp As String = "CobrarTxAdm_pcrp"
        Public Const CobrarCPMF_pcrp As String = "CobrarCPMF_pcrp"
    End Class
#End Region	

#Region "Properties"
    ''' <summary>
    ''' Holds one Field slot per column. Every typed getter and setter passes the matching slot,
    ''' together with the column name, to GetField.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Plain pass-through to the base class. The overload further down that takes a
    ''' PropostaCustasRetencaoParcelaInfo is the one that adds validation and the key lookup.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Private holder with no logic of its own. It only stores the Field objects that the typed
    ''' properties hand to GetField.
    ''' </summary>
    Private Class MyFields
        Public Property NumPropPcr_pcrp() As Field
            Get
                Return _NumPropPcr_pcrp
            End Get
            Set(ByVal Value As Field)
                _NumPropPcr_pcrp = Value
            End Set
        End Property
        Private _NumPropPcr_pcrp As Field
        Public Property NumParc_pcrp() As Field
            Get
                Return _NumParc_pcrp
            End Get
            Set(ByVal Value As Field)
                _NumParc_pcrp = Value
            End Set
        End Property
        Private _NumParc_pcrp As Field
        Public Property CapRepasse_pcrp() As Field
            Get
                Return _CapRepasse_pcrp
            End Get
            Set(ByVal Value As Field)
                _CapRepasse_pcrp = Value
            End Set
        End Property
        Private _CapRepasse_pcrp As Field
        Public Property DataVenc_pcrp() As Field
            Get
                Return _DataVenc_pcrp
            End Get
            Set(ByVal Value As Field)
                _DataVenc_pcrp = Value
            End Set
        End Property
        Private _DataVenc_pcrp As Field
        Public Property ValRetencao_pcrp() As Field
            Get
                Return _ValRetencao_pcrp
            End Get
            Set(ByVal Value As Field)
                _ValRetencao_pcrp = Value
            End Set
        End Property
        Private _ValRetencao_pcrp As Field
        Public Property CobrarTxAdm_pcrp() As Field
            Get
                Return _CobrarTxAdm_pcrp
            End Get
            Set(ByVal Value As Field)
                _CobrarTxAdm_pcrp = Value
            End Set
        End Property
        Private _CobrarTxAdm_pcrp As Field
        Public Property CobrarCPMF_pcrp() As Field
            Get
                Return _CobrarCPMF_pcrp
            End Get
            Set(ByVal Value As Field)
                _CobrarCPMF_pcrp = Value
            End Set
        End Property
        Private _CobrarCPMF_pcrp As Field
    End Class


    ''' <summary>
    ''' Typed accessors go through GetField and then the base Get/Set method for the column's type.
    ''' The method used must match the column: Integer, String, DateTime, Double, and Byte for the
    ''' two TinyInt flags.
    ''' </summary>
    Public Overridable Property NumPropPcr_pcrp() As Integer
        Get
            Return GetInteger(GetField(fields.NumPropPcr_pcrp, ColumnNames.NumPropPcr_pcrp))
        End Get
        Set(ByVal Value As Integer)
            SetInteger(GetField(fields.NumPropPcr_pcrp, ColumnNames.NumPropPcr_pcrp), Value)
        End Set
    End Property

    Public Overridable Property NumParc_pcrp() As String
        Get
            Return GetString(GetField(fields.NumParc_pcrp, ColumnNames.NumParc_pcrp))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(fields.NumParc_pcrp, ColumnNames.NumParc_pcrp), Value)
        End Set
    End Property

    Public Overridable Property CapRepasse_pcrp() As String
        Get
            Return GetString(GetField(fields.CapRepasse_pcrp, ColumnNames.CapRepasse_pcrp))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(fields.CapRepasse_pcrp, ColumnNames.CapRepasse_pcrp), Value)
        End Set
    End Property

    ''' <summary>
    ''' The getter is declared DateTime and the setter takes Date, which in VB are the same type.
    ''' </summary>
    Public Overridable Property DataVenc_pcrp() As DateTime
        Get
            Return GetDateTime(GetField(fields.DataVenc_pcrp, ColumnNames.DataVenc_pcrp))
        End Get
        Set(ByVal Value As Date)
            SetDateTime(GetField(fields.DataVenc_pcrp, ColumnNames.DataVenc_pcrp), Value)
        End Set
    End Property

    Public Overridable Property ValRetencao_pcrp() As Double
        Get
            Return GetDouble(GetField(fields.ValRetencao_pcrp, ColumnNames.ValRetencao_pcrp))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValRetencao_pcrp, ColumnNames.ValRetencao_pcrp), Value)
        End Set
    End Property

    Public Overridable Property CobrarTxAdm_pcrp() As Byte
        Get
            Return GetByte(GetField(fields.CobrarTxAdm_pcrp, ColumnNames.CobrarTxAdm_pcrp))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(fields.CobrarTxAdm_pcrp, ColumnNames.CobrarTxAdm_pcrp), Value)
        End Set
    End Property

    Public Overridable Property CobrarCPMF_pcrp() As Byte
        Get
            Return GetByte(GetField(fields.CobrarCPMF_pcrp, ColumnNames.CobrarCPMF_pcrp))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(fields.CobrarCPMF_pcrp, ColumnNames.CobrarCPMF_pcrp), Value)
        End Set
    End Property


    ''' <summary>
    ''' String form of the column. A null column reads as an empty string. Assigning an empty string
    ''' stores NULL, and so does assigning Nothing, because VB's = treats Nothing as equal to an
    ''' empty string. Other text, such as "42", passes through SetIntegerAsString before reaching
    ''' the typed NumPropPcr_pcrp setter.
    ''' </summary>
    Public Overridable Property s_NumPropPcr_pcrp() As String
        Get
            If IsColumnNull(ColumnNames.NumPropPcr_pcrp) Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumPropPcr_pcrp, ColumnNames.NumPropPcr_pcrp))
            End If
  End Get
  Set
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.NumPropPcr_pcrp)
             Else
                Me.NumPropPcr_pcrp = SetIntegerAsString(Value)
             End If
  End Set
End Property

    ''' <summary>
    ''' The string columns follow the same null rule. An empty value stores NULL rather than an
    ''' empty string, so an empty NumParc_pcrp cannot be written through this property.
    ''' </summary>
    Public Overridable Property s_NumParc_pcrp() As String
        Get
            If IsColumnNull(ColumnNames.NumParc_pcrp) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.NumParc_pcrp, ColumnNames.NumParc_pcrp))
            End If
  End Get
  Set
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.NumParc_pcrp)
             Else
                Me.NumParc_pcrp = SetStringAsString(Value)
             End If
  End Set
End Property

    Public Overridable Property s_CapRepasse_pcrp() As String
        Get
            If IsColumnNull(ColumnNames.CapRepasse_pcrp) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CapRepasse_pcrp, ColumnNames.CapRepasse_pcrp))
            End If
  End Get
  Set
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.CapRepasse_pcrp)
             Else
                Me.CapRepasse_pcrp = SetStringAsString(Value)
             End If
  End Set
End Property

    ''' <summary>
    ''' For the date, an empty string clears the column to NULL. Any other text passes through
    ''' SetDateTimeAsString before the typed setter. Reading back returns GetDateTimeAsString of the
    ''' stored value, not the text that was given.
    ''' </summary>
    Public Overridable Property s_DataVenc_pcrp() As String
        Get
            If IsColumnNull(ColumnNames.DataVenc_pcrp) Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataVenc_pcrp, ColumnNames.DataVenc_pcrp))
            End If
  End Get
  Set
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.DataVenc_pcrp)
             Else
                Me.DataVenc_pcrp = SetDateTimeAsString(Value)
             End If
  End Set
End Property

    ''' <summary>
    ''' Same pattern for the Double: a null column reads as an empty string, not as a formatted
    ''' zero.
    ''' </summary>
    Public Overridable Property s_ValRetencao_pcrp() As String
        Get
            If IsColumnNull(ColumnNames.ValRetencao_pcrp) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValRetencao_pcrp, ColumnNames.ValRetencao_pcrp))
            End If
  End Get
  Set
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.ValRetencao_pcrp)
             Else
                Me.ValRetencao_pcrp = SetDoubleAsString(Value)
             End If
  End Set
End Property

    ''' <summary>
    ''' Both Byte flags share the pattern. A null flag reads as an empty string here, while the
    ''' typed CobrarTxAdm_pcrp getter goes straight to GetByte.
    ''' </summary>
    Public Overridable Property s_CobrarTxAdm_pcrp() As String
        Get
            If IsColumnNull(ColumnNames.CobrarTxAdm_pcrp) Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.CobrarTxAdm_pcrp, ColumnNames.CobrarTxAdm_pcrp))
            End If
  End Get
  Set
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.CobrarTxAdm_pcrp)
             Else
                Me.CobrarTxAdm_pcrp = SetByteAsString(Value)
             End If
  End Set
End Property

    Public Overridable Property s_CobrarCPMF_pcrp() As String
        Get
            If IsColumnNull(ColumnNames.CobrarCPMF_pcrp) Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.CobrarCPMF_pcrp, ColumnNames.CobrarCPMF_pcrp))
            End If
  End Get
  Set
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.CobrarCPMF_pcrp)
             Else
                Me.CobrarCPMF_pcrp = SetByteAsString(Value)
             End If
  End Set
End Property


#End Region	

#Region "SQL Functions"

    ''' <summary>
    ''' Derives the column list from the parameters that CreateParameters appends, so the two always
    ''' agree. For each parameter the leading @ is removed, the name is bracketed, and one ?
    ''' placeholder is added. With the seven parameters the text becomes INSERT INTO
    ''' [PropostaCustasRetencaoParcela] ([NumPropPcr_pcrp],[NumParc_pcrp],...,[CobrarCPMF_pcrp])
    ''' VALUES (?,?,?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd as Command = New CommandClass()
        Dim strColumns as StringBuilder = New StringBuilder()
        Dim strValues as StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        ' ADO binds ? placeholders by position. The placeholders line up with the parameters
        ' because both are produced by this single loop, in Append order.
        For Each p as UAUADODB.Parameter in cmd.Parameters                 
            strColumns.Append("[" & p.Name.Replace("@","") & "],")
            strValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. This relies on at least
        ' one parameter having been appended, which CreateParameters guarantees with its seven.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
            QuerySource, strColumns.ToString(0, strColumns.Length-1), strValues.ToString(0, strValues.Length -1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same seven parameters as the insert. The statement text comes from the base
    ''' GetSQLUpdate, given that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd as Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)	
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the two key parameters are appended, NumPropPcr_pcrp then NumParc_pcrp. The text is the
    ''' declaration prefix that CriaDeclaracaoParametros builds from them, followed by DELETE FROM
    ''' [PropostaCustasRetencaoParcela] WHERE and the base class's primary-key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim cmd as Command
        Dim strSql as StringBuilder = new StringBuilder()
        cmd = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.NumPropPcr_pcrp)
        cmd.Parameters.Append(Parameters.NumParc_pcrp)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText = cmd.CommandText & _ 
            "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Fixes the parameter order shared by the insert and update commands. Appending a new column's
    ''' parameter here is enough for GetInsertCommand to include it.
    ''' </summary>
    Private Sub CreateParameters(byval cmd As Command)
        cmd.Parameters.Append(Parameters.NumPropPcr_pcrp)
        cmd.Parameters.Append(Parameters.NumParc_pcrp)
        cmd.Parameters.Append(Parameters.CapRepasse_pcrp)
        cmd.Parameters.Append(Parameters.DataVenc_pcrp)
        cmd.Parameters.Append(Parameters.ValRetencao_pcrp)
        cmd.Parameters.Append(Parameters.CobrarTxAdm_pcrp)
        cmd.Parameters.Append(Parameters.CobrarCPMF_pcrp)

    End Sub

    ''' <summary>
    ''' Names the two key columns as plain strings, with NumParc_pcrp first.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return new String(){"NumParc_pcrp", "NumPropPcr_pcrp"}
    End Function

    Public sub Item(ByVal Index As Integer)

        ' Positions the cursor on the zero-based row Index by rewinding and stepping forward.
        ' With 5 rows, Index 2 makes two moves and lands on the third row. Index 5 or more
        ' makes four moves and ends on the last row. Zero or a negative Index stays on the
        ' first row.
        If Index >= Me.RowCount Then
            ' With no rows, RowCount is 0, so any Index of 0 or more takes this branch. The loop
            ' then runs 0 To -2 and makes no moves after the rewind.
            Me.Rewind()
            For i as Integer = 0 To Me.RowCount -2
                Me.MoveNext()
            Next i
        ElseIf Index <=0 Then
            Me.Rewind() 	
     Else		
            Me.Rewind()
      For i as Integer = 0 To (Index - 1)
                Me.MoveNext()
            Next i
  End If

 End Sub 

#End Region		

#Region "Validacao e Manutencao"

    ''' <summary>
    ''' Single validation entry used by AddNew, Insert and Alter. The Catch only rethrows with a
    ''' bare Throw, which keeps the original exception and its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPropostaCustasRetencaoParcelaInfo As PropostaCustasRetencaoParcelaInfo)
        Try
            ValidaDadosNotNull(objPropostaCustasRetencaoParcelaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumParc_pcrp As String, ByVal NumPropPcr_pcrp As Integer)
    End Sub

    ''' <summary>
    ''' Collects every failing field before throwing, so one exception names all of them. For
    ''' example, an Info with NumParc_pcrp and DataVenc_pcrp unset produces
    ''' "NumParc_pcrp,DataVenc_pcrp,", trailing comma included, as the second argument of
    ''' ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPropostaCustasRetencaoParcelaInfo As PropostaCustasRetencaoParcelaInfo)
        Dim strCampos As String = ""
        Try
            If objPropostaCustasRetencaoParcelaInfo.NumParc_pcrp Is Nothing Then
                strCampos &= "NumParc_pcrp,"
            End If
            If objPropostaCustasRetencaoParcelaInfo.CapRepasse_pcrp Is Nothing Then
                strCampos &= "CapRepasse_pcrp,"
            End If
            ' The literal #12:00:00 AM# has no date part, so VB gives it 1 January of year 1,
            ' which is the default of an unassigned Date. A date never set on the Info therefore
            ' counts as missing.
            If objPropostaCustasRetencaoParcelaInfo.DataVenc_pcrp = #12:00:00 AM# Then
                strCampos &= "DataVenc_pcrp,"
            End If
            If strCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then either reuses or creates the row to write into. When rows are loaded,
    ''' FindByPrimaryKey moves the view to the row with the same key. EOF afterwards means no row
    ''' matched, so a new one is added; otherwise the found row is overwritten. Two calls with the
    ''' same key leave one row holding the second call's values. With no rows loaded, a new row is
    ''' always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPropostaCustasRetencaoParcelaInfo As PropostaCustasRetencaoParcelaInfo)
        Try
            ValidaDados(objPropostaCustasRetencaoParcelaInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objPropostaCustasRetencaoParcelaInfo)
                ' DefaultView is cast to the ADO RecordsetClass to read EOF, and CType throws if
                ' the view is some other type.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' All seven columns, both key columns included, are copied onto whichever row is
            ' current after the branch above.
            Me.NumPropPcr_pcrp = objPropostaCustasRetencaoParcelaInfo.NumPropPcr_pcrp
            Me.NumParc_pcrp = objPropostaCustasRetencaoParcelaInfo.NumParc_pcrp
            Me.CapRepasse_pcrp = objPropostaCustasRetencaoParcelaInfo.CapRepasse_pcrp
            Me.DataVenc_pcrp = objPropostaCustasRetencaoParcelaInfo.DataVenc_pcrp
            Me.ValRetencao_pcrp = objPropostaCustasRetencaoParcelaInfo.ValRetencao_pcrp
            Me.CobrarTxAdm_pcrp = objPropostaCustasRetencaoParcelaInfo.CobrarTxAdm_pcrp
            Me.CobrarCPMF_pcrp = objPropostaCustasRetencaoParcelaInfo.CobrarCPMF_pcrp
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert. An Info missing NumParc_pcrp, CapRepasse_pcrp or
    ''' DataVenc_pcrp is rejected with ExceptionValoresInvalidos before the base class sees it.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objPropostaCustasRetencaoParcelaInfo As PropostaCustasRetencaoParcelaInfo)
        Try
            ValidaDados(objPropostaCustasRetencaoParcelaInfo)
            MyBase.Insert(objPropostaCustasRetencaoParcelaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert, after which the base Alter receives the whole Info.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objPropostaCustasRetencaoParcelaInfo As PropostaCustasRetencaoParcelaInfo)
        Try
            ValidaDados(objPropostaCustasRetencaoParcelaInfo)
            MyBase.Alter(objPropostaCustasRetencaoParcelaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the two key values in a new Info and delegates to the Info overload. Only the key
    ''' fields of that Info are filled in.
    ''' </summary>
    Public Overloads Sub Delete(ByVal NumParc_pcrp As String, ByVal NumPropPcr_pcrp As Integer)
        Try
            ValidaDELETE(NumParc_pcrp, NumPropPcr_pcrp)
            Dim objInfo As PropostaCustasRetencaoParcelaInfo = New PropostaCustasRetencaoParcelaInfo()
            objInfo.NumPropPcr_pcrp = NumPropPcr_pcrp
            objInfo.NumParc_pcrp = NumParc_pcrp
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Hands the Info to the base Delete. If rows are loaded, it then removes the matching row from
    ''' the local view as well, so the in-memory recordset agrees with the delete.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objPropostaCustasRetencaoParcelaInfo As PropostaCustasRetencaoParcelaInfo)
        Dim objPropostaCustasRetencaoParcela As PropostaCustasRetencaoParcela = New PropostaCustasRetencaoParcela()
        Try
            ValidaDELETE(objPropostaCustasRetencaoParcelaInfo.NumParc_pcrp, objPropostaCustasRetencaoParcelaInfo.NumPropPcr_pcrp)
            MyBase.Delete(objPropostaCustasRetencaoParcelaInfo)
            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey moves the view, so the current position and filter are stored
                ' first and restored at the end. Without this, the caller's cursor would be left
                ' wherever the search stopped.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh Info carrying only the two key values is used for the search.
                Dim objInfo As PropostaCustasRetencaoParcelaInfo = New PropostaCustasRetencaoParcelaInfo()
                objInfo.NumPropPcr_pcrp = objPropostaCustasRetencaoParcelaInfo.NumPropPcr_pcrp
                objInfo.NumParc_pcrp = objPropostaCustasRetencaoParcelaInfo.NumParc_pcrp
                MyBase.FindByPrimaryKey(objInfo)
                ' If no loaded row has that key, the view is at EOF and nothing is removed
                ' locally. Otherwise the current row is deleted and then passed to AcceptChanges
                ' for that row alone.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new Info on each call by copying values. Changing the returned object does not
    ''' alter the loaded row.
    ''' </summary>
    Public Function GetInfoData() As PropostaCustasRetencaoParcelaInfo
        Dim objInfo As PropostaCustasRetencaoParcelaInfo = New PropostaCustasRetencaoParcelaInfo()
        ' The copy is skipped when the view is at BOF or EOF, which for an ADO recordset
        ' means it has no current row. The Info then keeps its default values.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            objInfo.NumPropPcr_pcrp = Me.NumPropPcr_pcrp
            objInfo.NumParc_pcrp = Me.NumParc_pcrp
            objInfo.CapRepasse_pcrp = Me.CapRepasse_pcrp
            objInfo.DataVenc_pcrp = Me.DataVenc_pcrp
            objInfo.ValRetencao_pcrp = Me.ValRetencao_pcrp
            objInfo.CobrarTxAdm_pcrp = Me.CobrarTxAdm_pcrp
            objInfo.CobrarCPMF_pcrp = Me.CobrarCPMF_pcrp
        End If
        Return objInfo
    End Function

#End Region

#Region "Join"
    ''' <summary>
    ''' Column-level view over one DAL.JoinParameter. The JoinParameter owns the conditions, keyed
    ''' by column name, while this class only caches references to them. Several JoinClause objects
    ''' wrapping the same JoinParameter therefore see the same conditions.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(byval JParameter As DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

  ''' <summary>
  ''' Created on first read, over the same JoinParameter this clause wraps.
  ''' </summary>
  Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Unlike the where tear-off, each property here first looks the column up in
        ''' JoinConditions and returns the stored condition. A new one is added only when the column
        ''' has none, so reading NumParc_pcrp twice yields a single condition.
        ''' </summary>
        <ComVisible(False)> 
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Receives the JoinParameter itself, under the name clause, so new conditions go
            ''' straight into its dictionary.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumPropPcr_pcrp() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumPropPcr_pcrp) Then
                        where = _clause.JoinConditions(ColumnNames.NumPropPcr_pcrp)
                    Else
                        ' New conditions test this column with Equal and are tagged with the table
                        ' name written literally, not taken from QuerySource.
                        where = new JoinCondition(ColumnNames.NumPropPcr_pcrp, Parameters.NumPropPcr_pcrp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaCustasRetencaoParcela")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_pcrp() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumParc_pcrp) Then
                        where = _clause.JoinConditions(ColumnNames.NumParc_pcrp)
                    Else
                        where = new JoinCondition(ColumnNames.NumParc_pcrp, Parameters.NumParc_pcrp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaCustasRetencaoParcela")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapRepasse_pcrp() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CapRepasse_pcrp) Then
                        where = _clause.JoinConditions(ColumnNames.CapRepasse_pcrp)
                    Else
                        where = new JoinCondition(ColumnNames.CapRepasse_pcrp, Parameters.CapRepasse_pcrp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaCustasRetencaoParcela")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVenc_pcrp() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataVenc_pcrp) Then
                        where = _clause.JoinConditions(ColumnNames.DataVenc_pcrp)
                    Else
                        where = new JoinCondition(ColumnNames.DataVenc_pcrp, Parameters.DataVenc_pcrp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaCustasRetencaoParcela")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValRetencao_pcrp() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValRetencao_pcrp) Then
                        where = _clause.JoinConditions(ColumnNames.ValRetencao_pcrp)
                    Else
                        where = new JoinCondition(ColumnNames.ValRetencao_pcrp, Parameters.ValRetencao_pcrp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaCustasRetencaoParcela")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobrarTxAdm_pcrp() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CobrarTxAdm_pcrp) Then
                        where = _clause.JoinConditions(ColumnNames.CobrarTxAdm_pcrp)
                    Else
                        where = new JoinCondition(ColumnNames.CobrarTxAdm_pcrp, Parameters.CobrarTxAdm_pcrp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaCustasRetencaoParcela")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobrarCPMF_pcrp() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CobrarCPMF_pcrp) Then
                        where = _clause.JoinConditions(ColumnNames.CobrarCPMF_pcrp)
                    Else
                        where = new JoinCondition(ColumnNames.CobrarCPMF_pcrp, Parameters.CobrarCPMF_pcrp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaCustasRetencaoParcela")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class


  ''' <summary>
  ''' Forwards to the JoinParameter, which keeps the result columns. This class holds no list of its
  ''' own.
  ''' </summary>
  Public Sub AddResultColumn(byval ColumnName as String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)		
        End Sub

  ''' <summary>
  ''' Also forwarded, so it clears what every JoinClause over the same JoinParameter has added.
  ''' </summary>
  Public Sub ClearResultColumn()
	        _joinparameter.ClearResultColumnFromJoinedTable()
  End Sub

  ''' <summary>
  ''' Clears the conditions stored in the JoinParameter and the cached fields of this
  ''' JoinClause, so column properties register new conditions on their next read.
  ''' </summary>
  Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumPropPcr_pcrp_J = Nothing
            _NumParc_pcrp_J = Nothing
            _CapRepasse_pcrp_J = Nothing
            _DataVenc_pcrp_J = Nothing
            _ValRetencao_pcrp_J = Nothing
            _CobrarTxAdm_pcrp_J = Nothing
            _CobrarCPMF_pcrp_J = Nothing
  End Sub

        Public Function AddJoinCondition(byVal FromJoinClause as JoinClause, byVal ColumnParameter as UAUADODB.Parameter, Optional byVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
            Dim FromColumnName as String 
            If FromJoinClause Is Nothing Then
                FromColumnName = ColumnParameter.Name.Replace("@","")
            Else 
                FromColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If

            Dim jCond as JoinCondition 
            If Not _joinparameter.JoinConditions.ContainsKey(FromColumnName) Then
                jCond = new JoinCondition(FromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jCond)
            Else 
                jCond = _joinparameter.JoinConditions(FromColumnName)
            End If
            Return jCond
        End Function


        ''' <summary>
        ''' Cached on first read. The tear-off already avoids duplicates, so this cache only saves
        ''' the dictionary lookup. The six properties after it follow the same pattern.
        ''' </summary>
        Public ReadOnly Property NumPropPcr_pcrp() As JoinCondition
            Get
                If _NumPropPcr_pcrp_J Is Nothing Then
                    _NumPropPcr_pcrp_J = TearOff.NumPropPcr_pcrp
                End If
                Return _NumPropPcr_pcrp_J
            End Get
        End Property 

        Public ReadOnly Property NumParc_pcrp() As JoinCondition
            Get
                If _NumParc_pcrp_J Is Nothing Then
                    _NumParc_pcrp_J = TearOff.NumParc_pcrp
                End If
                Return _NumParc_pcrp_J
            End Get
        End Property 

        Public ReadOnly Property CapRepasse_pcrp() As JoinCondition
            Get
                If _CapRepasse_pcrp_J Is Nothing Then
                    _CapRepasse_pcrp_J = TearOff.CapRepasse_pcrp
                End If
                Return _CapRepasse_pcrp_J
            End Get
        End Property 

        Public ReadOnly Property DataVenc_pcrp() As JoinCondition
            Get
                If _DataVenc_pcrp_J Is Nothing Then
                    _DataVenc_pcrp_J = TearOff.DataVenc_pcrp
                End If
                Return _DataVenc_pcrp_J
            End Get
        End Property 

        Public ReadOnly Property ValRetencao_pcrp() As JoinCondition
            Get
                If _ValRetencao_pcrp_J Is Nothing Then
                    _ValRetencao_pcrp_J = TearOff.ValRetencao_pcrp
                End If
                Return _ValRetencao_pcrp_J
            End Get
        End Property 

        Public ReadOnly Property CobrarTxAdm_pcrp() As JoinCondition
            Get
                If _CobrarTxAdm_pcrp_J Is Nothing Then
                    _CobrarTxAdm_pcrp_J = TearOff.CobrarTxAdm_pcrp
                End If
                Return _CobrarTxAdm_pcrp_J
            End Get
        End Property 

        Public ReadOnly Property CobrarCPMF_pcrp() As JoinCondition
            Get
                If _CobrarCPMF_pcrp_J Is Nothing Then
                    _CobrarCPMF_pcrp_J = TearOff.CobrarCPMF_pcrp
                End If
                Return _CobrarCPMF_pcrp_J
            End Get
        End Property 

        Private _NumPropPcr_pcrp_J As JoinCondition = Nothing		
        Private _NumParc_pcrp_J As JoinCondition = Nothing		
        Private _CapRepasse_pcrp_J As JoinCondition = Nothing		
        Private _DataVenc_pcrp_J As JoinCondition = Nothing		
        Private _ValRetencao_pcrp_J As JoinCondition = Nothing		
        Private _CobrarTxAdm_pcrp_J As JoinCondition = Nothing		
        Private _CobrarCPMF_pcrp_J As JoinCondition = Nothing		
        ''' <summary>
        ''' The JoinParameter this clause was built over, shared with the JoinsProxy entry it came
        ''' from. It is set only by the constructor.
        ''' </summary>
        Private _joinparameter as JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class	

    ''' <summary>
    ''' Created on first read and registered once with MyBase.Query.SetJoins, so the query and this
    ''' property hold the same proxy object.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins) 
            End If
            Return _joins
        End Get
    End Property
    Private _joins As JoinsProxy = Nothing

    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause over the stored JoinParameter on every read, or Nothing for an
        ''' unknown alias. Because each read makes a new wrapper, the JoinClause caches do not
        ''' survive between reads of Joins(alias). The conditions do survive, because they live in
        ''' the JoinParameter.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
            Get
                if Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return nothing
                End If
            End Get
        End Property
    End Class	
#End Region	

End Class
