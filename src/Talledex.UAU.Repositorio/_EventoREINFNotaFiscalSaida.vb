' Maps one table, named through QuerySource, to a row-cursor entity built on SQLClientEntity.
' Typed and string properties read and write the six columns of the current row, and the
' Info-object methods copy whole rows in and out. Loading runs SQL text built here through
' LoadFromSql. The insert, update and delete commands take their parameters from the shared
' Parameters factory, in the order set by CreateParameters and GetPrimaryKeyFields. Where,
' Aggregate and Joins hand out helpers that are created on first use and register parameters or
' join conditions on the base class's Query, so those query pieces live in state shared by the
' entity and its helpers. The three key columns, EmpresaNF_evtrnf, NumEvento_evtrnf and
' NumNF_evtrnf, drive LoadByPrimaryKey, the delete command, AddNew's lookup of an existing row and
' Delete's removal of the row from the loaded set.
Imports System
Imports System.Data

Imports Talledex.UAU.DAL

Imports UAUADODB
Imports System.Collections.Specialized


Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' MustInherit, so callers work through a derived class, such as the EventoREINFNotaFiscalSaida
''' that Delete creates, while this base holds the column mapping and the SQL built for the table.
''' </summary>
Public MustInherit Class _EventoREINFNotaFiscalSaida
    Inherits Talledex.UAU.DAL.SQLClientEntity

    ''' <summary>
    ''' Holds the Field slots for the six columns; each typed property hands its slot, together with
    ''' the column name, to GetField.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Built on the first read of Where and then kept for the entity's life, so every where
    ''' parameter registered through it lands on this entity's Query.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Built on the first read of Aggregate and kept, so every aggregate parameter it registers
    ''' lands on this entity's Query.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

#Region "Consturctors"

    Public Sub New()
        MyBase.New()
        ' QuerySource is the table name in every SQL string built below, and it is also the source
        ' under which where parameters are registered, so it must be set before any load or
        ' command.
        MyBase.QuerySource = "EventoREINFNotaFiscalSaida"
    End Sub

#End Region

    ''' <summary>
    ''' Adds a blank row through the base class and copies no values; the overload that takes an
    ''' Info object fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads every row of the table. No parameters are needed, so Nothing is passed as the
    ''' parameter list.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parms As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + MyBase.QuerySource, parms, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the rows that match the three-part key. The values go into a ListDictionary keyed by
    ''' the Parameters objects, in the order EmpresaNF_evtrnf, NumEvento_evtrnf, NumNF_evtrnf, which
    ''' is the same order GetPrimaryKeyFields and GetDeleteCommand use.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal EmpresaNF_evtrnf As Int16, ByVal NumEvento_evtrnf As Int64, ByVal NumNF_evtrnf As Int32) As Boolean

        Dim parms As ListDictionary = New ListDictionary()
        Dim whereSSD As String = ""

        parms.Add(_EventoREINFNotaFiscalSaida.Parameters.EmpresaNF_evtrnf, EmpresaNF_evtrnf)
        parms.Add(_EventoREINFNotaFiscalSaida.Parameters.NumEvento_evtrnf, NumEvento_evtrnf)
        parms.Add(_EventoREINFNotaFiscalSaida.Parameters.NumNF_evtrnf, NumNF_evtrnf)

        ' The declaration text and the values bound by LoadFromSql both come from the same
        ' ListDictionary, so the declared parameters and the values stay in step.
        Dim strSQLParams As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' whereSSD is still empty here, so this line only ends the text with "WHERE "; the key
        ' predicate is read from GetWherePrimaryKey and appended afterwards.
        strSQLParams += "SELECT * FROM [" + MyBase.QuerySource + "] WHERE " & whereSSD

        ' Recupera Where da Chave Primária 
        whereSSD = MyBase.GetWherePrimaryKey()

        Dim strSQLSelect As String = strSQLParams + whereSSD

        Return MyBase.LoadFromSql(strSQLSelect, parms, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' The Static local gives one column-names object per entity instance: it is built on the first
    ''' call and returned on every later call. It exposes to COM clients the same strings that the
    ''' ColumnNames constants give .NET code.
    ''' </summary>
    Public Function ColumnNamesCOM() As EventoREINFNotaFiscalSaidaColumnNames
        Static objColumnNames As EventoREINFNotaFiscalSaidaColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New EventoREINFNotaFiscalSaidaColumnNames()
        End If
        Return objColumnNames
    End Function

    ''' <summary>
    ''' Each typed accessor works on the current row. It passes its Field slot and column name to
    ''' GetField and converts with the matching Short, Integer, Long or Double helper, so each
    ''' property type must stay in step with the SqlDbType declared in Parameters (SmallInt, Int,
    ''' BigInt).
    ''' </summary>
    Public Overridable Property EmpresaNF_evtrnf() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaNF_evtrnf, "EmpresaNF_evtrnf"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaNF_evtrnf, "EmpresaNF_evtrnf"), Value)
        End Set
    End Property

    Public Overridable Property NumNF_evtrnf() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumNF_evtrnf, "NumNF_evtrnf"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumNF_evtrnf, "NumNF_evtrnf"), Value)
        End Set
    End Property

    Public Overridable Property NumEvento_evtrnf() As Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.NumEvento_evtrnf, "NumEvento_evtrnf"))
        End Get
        Set(ByVal Value As Int64)
            MyBase.SetLong(MyBase.GetField(fields.NumEvento_evtrnf, "NumEvento_evtrnf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The three Double columns follow the same pattern with GetDouble and SetDouble; no rounding
    ''' is done here.
    ''' </summary>
    Public Overridable Property ValTotalBruto_evtrnf() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValTotalBruto_evtrnf, "ValTotalBruto_evtrnf"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValTotalBruto_evtrnf, "ValTotalBruto_evtrnf"), Value)
        End Set
    End Property

    Public Overridable Property ValBaseCalculoINSS_evtrnf() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseCalculoINSS_evtrnf, "ValBaseCalculoINSS_evtrnf"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValBaseCalculoINSS_evtrnf, "ValBaseCalculoINSS_evtrnf"), Value)
        End Set
    End Property

    Public Overridable Property ValINSS_evtrnf() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValINSS_evtrnf, "ValINSS_evtrnf"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValINSS_evtrnf, "ValINSS_evtrnf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of a typed column. A null column reads as String.Empty, and assigning
    ''' String.Empty sets the column to null instead of parsing it. Any other text is converted by
    ''' SetShortAsString and then goes through the typed setter, so text that cannot be converted
    ''' fails at that point instead of being stored. The null test uses the ColumnNames constant,
    ''' not the Field slot.
    ''' </summary>
    Public Overridable Property s_EmpresaNF_evtrnf() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.EmpresaNF_evtrnf) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaNF_evtrnf, "EmpresaNF_evtrnf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.EmpresaNF_evtrnf)
            Else
                Me.EmpresaNF_evtrnf = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string rules as s_EmpresaNF_evtrnf, applied to the Int32 column through
    ''' the Integer helpers.
    ''' </summary>
    Public Overridable Property s_NumNF_evtrnf() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumNF_evtrnf) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumNF_evtrnf, "NumNF_evtrnf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumNF_evtrnf)
            Else
                Me.NumNF_evtrnf = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string rules, applied to the Int64 key column through the Long helpers.
    ''' </summary>
    Public Overridable Property s_NumEvento_evtrnf() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumEvento_evtrnf) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.NumEvento_evtrnf, "NumEvento_evtrnf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumEvento_evtrnf)
            Else
                Me.NumEvento_evtrnf = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string rules, applied to a Double column through the Double helpers.
    ''' </summary>
    Public Overridable Property s_ValTotalBruto_evtrnf() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValTotalBruto_evtrnf) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTotalBruto_evtrnf, "ValTotalBruto_evtrnf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValTotalBruto_evtrnf)
            Else
                Me.ValTotalBruto_evtrnf = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string rules as the other Double string properties.
    ''' </summary>
    Public Overridable Property s_ValBaseCalculoINSS_evtrnf() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValBaseCalculoINSS_evtrnf) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValBaseCalculoINSS_evtrnf, "ValBaseCalculoINSS_evtrnf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValBaseCalculoINSS_evtrnf)
            Else
                Me.ValBaseCalculoINSS_evtrnf = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string rules as the other Double string properties.
    ''' </summary>
    Public Overridable Property s_ValINSS_evtrnf() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValINSS_evtrnf) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValINSS_evtrnf, "ValINSS_evtrnf"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValINSS_evtrnf)
            Else
                Me.ValINSS_evtrnf = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created once per entity. The WhereClause keeps a reference back to Me, so the parameters it
    ''' creates are added to this entity's Query and tagged with its QuerySource.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created once per entity; the AggregateClause keeps a reference back to Me, so its parameters
    ''' reach this entity's Query.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#Region "Parameters"
    ''' <summary>
    ''' Supplies the ADODB parameter for each column. Every read of a getter calls
    ''' CriaADODBAParameter again; nothing is cached. The name passed is the column name with an @
    ''' prefix, which GetInsertCommand and AddJoinCondition later strip to get the column name back.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters

        ''' <summary>
        ''' SmallInt matches the Int16 property and the Int16 key arguments.
        ''' </summary>
        Public Shared ReadOnly Property EmpresaNF_evtrnf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaNF_evtrnf", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumNF_evtrnf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumNF_evtrnf", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumEvento_evtrnf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumEvento_evtrnf", SqlDbType.BigInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' The three Double columns are declared with DataTypeEnum.adDouble instead of an
        ''' SqlDbType, using the size arguments shown.
        ''' </summary>
        Public Shared ReadOnly Property ValTotalBruto_evtrnf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotalBruto_evtrnf", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseCalculoINSS_evtrnf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCalculoINSS_evtrnf", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValINSS_evtrnf() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValINSS_evtrnf", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

    End Class
#End Region

#Region "Column Names"
    ''' <summary>
    ''' COM-visible copy of ColumnNames that exposes the same strings as instance properties; COM
    ''' clients get an instance of it from ColumnNamesCOM.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class EventoREINFNotaFiscalSaidaColumnNames

        Public Sub New()
            MyBase.New()
        End Sub

        Public ReadOnly Property EmpresaNF_evtrnf() As String
            Get
                Return "EmpresaNF_evtrnf"
            End Get
        End Property

        Public ReadOnly Property NumNF_evtrnf() As String
            Get
                Return "NumNF_evtrnf"
            End Get
        End Property

        Public ReadOnly Property NumEvento_evtrnf() As String
            Get
                Return "NumEvento_evtrnf"
            End Get
        End Property

        Public ReadOnly Property ValTotalBruto_evtrnf() As String
            Get
                Return "ValTotalBruto_evtrnf"
            End Get
        End Property

        Public ReadOnly Property ValBaseCalculoINSS_evtrnf() As String
            Get
                Return "ValBaseCalculoINSS_evtrnf"
            End Get
        End Property

        Public ReadOnly Property ValINSS_evtrnf() As String
            Get
                Return "ValINSS_evtrnf"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column-name constants used as keys for null checks, where parameters, aggregate parameters
    ''' and join conditions. They must match the table's columns exactly and the names passed to
    ''' GetField.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
        Public Const EmpresaNF_evtrnf As String = "EmpresaNF_evtrnf"
        Public Const NumNF_evtrnf As String = "NumNF_evtrnf"
        Public Const NumEvento_evtrnf As String = "NumEvento_evtrnf"
        Public Const ValTotalBruto_evtrnf As String = "ValTotalBruto_evtrnf"
        Public Const ValBaseCalculoINSS_evtrnf As String = "ValBaseCalculoINSS_evtrnf"
        Public Const ValINSS_evtrnf As String = "ValINSS_evtrnf"
    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' Holds one ADODB Field reference per column. The class is private and is reached only through
    ''' the fields instance, whose slots GetField receives together with the column name.
    ''' </summary>
    Private Class MyFields

        Private _EmpresaNF_evtrnf As UAUADODB.Field
        Private _NumNF_evtrnf As UAUADODB.Field
        Private _NumEvento_evtrnf As UAUADODB.Field
        Private _ValTotalBruto_evtrnf As UAUADODB.Field
        Private _ValBaseCalculoINSS_evtrnf As UAUADODB.Field
        Private _ValINSS_evtrnf As UAUADODB.Field

        Public Property EmpresaNF_evtrnf() As UAUADODB.Field
            Get
                Return _EmpresaNF_evtrnf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _EmpresaNF_evtrnf = Value
            End Set
        End Property

        Public Property NumNF_evtrnf() As UAUADODB.Field
            Get
                Return _NumNF_evtrnf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumNF_evtrnf = Value
            End Set
        End Property

        Public Property NumEvento_evtrnf() As UAUADODB.Field
            Get
                Return _NumEvento_evtrnf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumEvento_evtrnf = Value
            End Set
        End Property

        Public Property ValTotalBruto_evtrnf() As UAUADODB.Field
            Get
                Return _ValTotalBruto_evtrnf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValTotalBruto_evtrnf = Value
            End Set
        End Property

        Public Property ValBaseCalculoINSS_evtrnf() As UAUADODB.Field
            Get
                Return _ValBaseCalculoINSS_evtrnf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValBaseCalculoINSS_evtrnf = Value
            End Set
        End Property

        Public Property ValINSS_evtrnf() As UAUADODB.Field
            Get
                Return _ValINSS_evtrnf
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValINSS_evtrnf = Value
            End Set
        End Property

    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query. Each column property hands out one
    ''' WhereParameter and keeps it, so repeated reads refer to a single registered condition.
    ''' TearOff registers a new one on every read, which allows a second condition on the same
    ''' column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off helper is created once and reaches the entity through this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers a parameter through TearOff and caches it; later reads return
        ''' the cached one without registering again. For example, reading EmpresaNF_evtrnf three
        ''' times adds one where parameter, not three.
        ''' </summary>
        Public ReadOnly Property EmpresaNF_evtrnf() As WhereParameter
            Get
                If _EmpresaNF_evtrnf_W Is Nothing Then
                    _EmpresaNF_evtrnf_W = TearOff.EmpresaNF_evtrnf
                End If
                Return _EmpresaNF_evtrnf_W
            End Get
        End Property

        Public ReadOnly Property NumNF_evtrnf() As WhereParameter
            Get
                If _NumNF_evtrnf_W Is Nothing Then
                    _NumNF_evtrnf_W = TearOff.NumNF_evtrnf
                End If
                Return _NumNF_evtrnf_W
            End Get
        End Property

        Public ReadOnly Property NumEvento_evtrnf() As WhereParameter
            Get
                If _NumEvento_evtrnf_W Is Nothing Then
                    _NumEvento_evtrnf_W = TearOff.NumEvento_evtrnf
                End If
                Return _NumEvento_evtrnf_W
            End Get
        End Property

        Public ReadOnly Property ValTotalBruto_evtrnf() As WhereParameter
            Get
                If _ValTotalBruto_evtrnf_W Is Nothing Then
                    _ValTotalBruto_evtrnf_W = TearOff.ValTotalBruto_evtrnf
                End If
                Return _ValTotalBruto_evtrnf_W
            End Get
        End Property

        Public ReadOnly Property ValBaseCalculoINSS_evtrnf() As WhereParameter
            Get
                If _ValBaseCalculoINSS_evtrnf_W Is Nothing Then
                    _ValBaseCalculoINSS_evtrnf_W = TearOff.ValBaseCalculoINSS_evtrnf
                End If
                Return _ValBaseCalculoINSS_evtrnf_W
            End Get
        End Property

        Public ReadOnly Property ValINSS_evtrnf() As WhereParameter
            Get
                If _ValINSS_evtrnf_W Is Nothing Then
                    _ValINSS_evtrnf_W = TearOff.ValINSS_evtrnf
                End If
                Return _ValINSS_evtrnf_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes the Query's where list together. Both steps are
        ''' needed: after a flush alone, the cached parameters would still be returned by later
        ''' reads without being registered again, so values set on them would no longer reach the
        ''' query.
        ''' </summary>
        Public Sub [WhereClauseReset]()

            _EmpresaNF_evtrnf_W = Nothing
            _NumNF_evtrnf_W = Nothing
            _NumEvento_evtrnf_W = Nothing
            _ValTotalBruto_evtrnf_W = Nothing
            _ValBaseCalculoINSS_evtrnf_W = Nothing
            _ValINSS_evtrnf_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Cache for each column; Nothing means the column has no registered parameter since the
        ''' last reset.
        ''' </summary>
        Private _EmpresaNF_evtrnf_W As WhereParameter = Nothing
        Private _NumNF_evtrnf_W As WhereParameter = Nothing
        Private _NumEvento_evtrnf_W As WhereParameter = Nothing
        Private _ValTotalBruto_evtrnf_W As WhereParameter = Nothing
        Private _ValBaseCalculoINSS_evtrnf_W As WhereParameter = Nothing
        Private _ValINSS_evtrnf_W As WhereParameter = Nothing

        ''' <summary>
        ''' The owning entity, whose Query and QuerySource every tear-off property uses.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter


        ''' <summary>
        ''' Each property read creates a new WhereParameter with the Equal operand and adds it to
        ''' the Query under the entity's QuerySource. Nothing is cached here, so every read adds
        ''' another condition.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property EmpresaNF_evtrnf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaNF_evtrnf, _EventoREINFNotaFiscalSaida.Parameters.EmpresaNF_evtrnf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNF_evtrnf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNF_evtrnf, _EventoREINFNotaFiscalSaida.Parameters.NumNF_evtrnf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEvento_evtrnf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEvento_evtrnf, _EventoREINFNotaFiscalSaida.Parameters.NumEvento_evtrnf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotalBruto_evtrnf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValTotalBruto_evtrnf, _EventoREINFNotaFiscalSaida.Parameters.ValTotalBruto_evtrnf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseCalculoINSS_evtrnf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBaseCalculoINSS_evtrnf, _EventoREINFNotaFiscalSaida.Parameters.ValBaseCalculoINSS_evtrnf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValINSS_evtrnf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValINSS_evtrnf, _EventoREINFNotaFiscalSaida.Parameters.ValINSS_evtrnf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back reference used to reach the clause's private _entity field, which a nested
            ''' class is allowed to read.
            ''' </summary>
            Private _clause As WhereClause
        End Class
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same design as WhereClause, applied to aggregate parameters: each column property caches one
    ''' registered AggregateParameter, and TearOff adds a new one on every read. These parameters go
    ''' to AddAggregateParameter without a query source, unlike the where parameters.
    ''' </summary>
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

        ''' <summary>
        ''' Cached per column as in WhereClause. These fields share the _W suffix with the where
        ''' cache, but they hold aggregate parameters.
        ''' </summary>
        Public ReadOnly Property EmpresaNF_evtrnf() As AggregateParameter
            Get
                If _EmpresaNF_evtrnf_W Is Nothing Then
                    _EmpresaNF_evtrnf_W = TearOff.EmpresaNF_evtrnf
                End If
                Return _EmpresaNF_evtrnf_W
            End Get
        End Property

        Public ReadOnly Property NumNF_evtrnf() As AggregateParameter
            Get
                If _NumNF_evtrnf_W Is Nothing Then
                    _NumNF_evtrnf_W = TearOff.NumNF_evtrnf
                End If
                Return _NumNF_evtrnf_W
            End Get
        End Property

        Public ReadOnly Property NumEvento_evtrnf() As AggregateParameter
            Get
                If _NumEvento_evtrnf_W Is Nothing Then
                    _NumEvento_evtrnf_W = TearOff.NumEvento_evtrnf
                End If
                Return _NumEvento_evtrnf_W
            End Get
        End Property

        Public ReadOnly Property ValTotalBruto_evtrnf() As AggregateParameter
            Get
                If _ValTotalBruto_evtrnf_W Is Nothing Then
                    _ValTotalBruto_evtrnf_W = TearOff.ValTotalBruto_evtrnf
                End If
                Return _ValTotalBruto_evtrnf_W
            End Get
        End Property

        Public ReadOnly Property ValBaseCalculoINSS_evtrnf() As AggregateParameter
            Get
                If _ValBaseCalculoINSS_evtrnf_W Is Nothing Then
                    _ValBaseCalculoINSS_evtrnf_W = TearOff.ValBaseCalculoINSS_evtrnf
                End If
                Return _ValBaseCalculoINSS_evtrnf_W
            End Get
        End Property

        Public ReadOnly Property ValINSS_evtrnf() As AggregateParameter
            Get
                If _ValINSS_evtrnf_W Is Nothing Then
                    _ValINSS_evtrnf_W = TearOff.ValINSS_evtrnf
                End If
                Return _ValINSS_evtrnf_W
            End Get
        End Property

        ''' <summary>
        ''' Drops the cached aggregates and flushes the Query's aggregate list together, so that the
        ''' next read registers a fresh parameter.
        ''' </summary>
        Public Sub [AggregateClauseReset]()

            _EmpresaNF_evtrnf_W = Nothing
            _NumNF_evtrnf_W = Nothing
            _NumEvento_evtrnf_W = Nothing
            _ValTotalBruto_evtrnf_W = Nothing
            _ValBaseCalculoINSS_evtrnf_W = Nothing
            _ValINSS_evtrnf_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _EmpresaNF_evtrnf_W As AggregateParameter = Nothing
        Private _NumNF_evtrnf_W As AggregateParameter = Nothing
        Private _NumEvento_evtrnf_W As AggregateParameter = Nothing
        Private _ValTotalBruto_evtrnf_W As AggregateParameter = Nothing
        Private _ValBaseCalculoINSS_evtrnf_W As AggregateParameter = Nothing
        Private _ValINSS_evtrnf_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Each read builds a new AggregateParameter from the column name and that column's ADODB
        ''' parameter, then registers it. The local variable is named where, but it holds an
        ''' aggregate.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property EmpresaNF_evtrnf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaNF_evtrnf, _EventoREINFNotaFiscalSaida.Parameters.EmpresaNF_evtrnf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNF_evtrnf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNF_evtrnf, _EventoREINFNotaFiscalSaida.Parameters.NumNF_evtrnf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEvento_evtrnf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEvento_evtrnf, _EventoREINFNotaFiscalSaida.Parameters.NumEvento_evtrnf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotalBruto_evtrnf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValTotalBruto_evtrnf, _EventoREINFNotaFiscalSaida.Parameters.ValTotalBruto_evtrnf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseCalculoINSS_evtrnf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBaseCalculoINSS_evtrnf, _EventoREINFNotaFiscalSaida.Parameters.ValBaseCalculoINSS_evtrnf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValINSS_evtrnf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValINSS_evtrnf, _EventoREINFNotaFiscalSaida.Parameters.ValINSS_evtrnf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

    End Class
#End Region

#Region "Join parameters"
    ''' <summary>
    ''' Wraps one JoinParameter, the entry for the joined table in the Joins list, and builds its
    ''' join conditions. Conditions live in the JoinParameter's JoinConditions dictionary, keyed by
    ''' text. Both AddJoinCondition and the tear-off look the key up before adding, so asking twice
    ''' for the same key returns the first condition instead of adding a duplicate.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause; it works directly on the JoinParameter, not through this
        ''' clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result; the name is passed on as given.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the cached conditions together, because a cached condition
        ''' kept after the clear would point to an object that is no longer in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._EmpresaNF_evtrnf_J = Nothing
            Me._NumNF_evtrnf_J = Nothing
            Me._NumEvento_evtrnf_J = Nothing
            Me._ValTotalBruto_evtrnf_J = Nothing
            Me._ValBaseCalculoINSS_evtrnf_J = Nothing
            Me._ValINSS_evtrnf_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause,
            ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Global.Talledex.UAU.DAL.WhereParameter.Operand = Global.Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

            Dim condition As Global.Talledex.UAU.DAL.JoinCondition
            Dim Key As String
            If FromJoinClause Is Nothing Then
                Key = ColumnParameter.Name.Replace("@", "")
            Else
                Key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(Key) Then
                condition = Me._joinparameter.JoinConditions(Key)
            Else
                ' Conditions created here pass Nothing as the last argument, while the tear-off
                ' properties pass the table name in that position.
                condition = New JoinCondition(Key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If
            Return condition
        End Function

        ''' <summary>
        ''' Cached per column, but the cache belongs to this JoinClause object. JoinsProxy builds a
        ''' new JoinClause on each lookup, so across lookups it is the tear-off's dictionary check
        ''' that keeps one condition per column.
        ''' </summary>
        Public ReadOnly Property EmpresaNF_evtrnf() As Global.Talledex.UAU.DAL.JoinCondition
            Get
                If _EmpresaNF_evtrnf_J Is Nothing Then
                    _EmpresaNF_evtrnf_J = TearOff.EmpresaNF_evtrnf
                End If
                Return _EmpresaNF_evtrnf_J
            End Get
        End Property

        Public ReadOnly Property NumNF_evtrnf() As Global.Talledex.UAU.DAL.JoinCondition
            Get
                If _NumNF_evtrnf_J Is Nothing Then
                    _NumNF_evtrnf_J = TearOff.NumNF_evtrnf
                End If
                Return _NumNF_evtrnf_J
            End Get
        End Property

        Public ReadOnly Property NumEvento_evtrnf() As Global.Talledex.UAU.DAL.JoinCondition
            Get
                If _NumEvento_evtrnf_J Is Nothing Then
                    _NumEvento_evtrnf_J = TearOff.NumEvento_evtrnf
                End If
                Return _NumEvento_evtrnf_J
            End Get
        End Property

        Public ReadOnly Property ValTotalBruto_evtrnf() As Global.Talledex.UAU.DAL.JoinCondition
            Get
                If _ValTotalBruto_evtrnf_J Is Nothing Then
                    _ValTotalBruto_evtrnf_J = TearOff.ValTotalBruto_evtrnf
                End If
                Return _ValTotalBruto_evtrnf_J
            End Get
        End Property

        Public ReadOnly Property ValBaseCalculoINSS_evtrnf() As Global.Talledex.UAU.DAL.JoinCondition
            Get
                If _ValBaseCalculoINSS_evtrnf_J Is Nothing Then
                    _ValBaseCalculoINSS_evtrnf_J = TearOff.ValBaseCalculoINSS_evtrnf
                End If
                Return _ValBaseCalculoINSS_evtrnf_J
            End Get
        End Property

        Public ReadOnly Property ValINSS_evtrnf() As Global.Talledex.UAU.DAL.JoinCondition
            Get
                If _ValINSS_evtrnf_J Is Nothing Then
                    _ValINSS_evtrnf_J = TearOff.ValINSS_evtrnf
                End If
                Return _ValINSS_evtrnf_J
            End Get
        End Property

        Private _EmpresaNF_evtrnf_J As Global.Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumNF_evtrnf_J As Global.Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumEvento_evtrnf_J As Global.Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValTotalBruto_evtrnf_J As Global.Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValBaseCalculoINSS_evtrnf_J As Global.Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValINSS_evtrnf_J As Global.Talledex.UAU.DAL.JoinCondition = Nothing

        Private _joinparameter As Global.Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter

        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Global.Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Looks the condition up by the bare column name and adds an Equal condition, tagged
            ''' with the table name, only when that key is absent. When the parameter's Name is the
            ''' @ form given to CriaADODBAParameter, this key matches the one AddJoinCondition
            ''' builds with no FromJoinClause, so both paths share one entry.
            ''' </summary>
            Public ReadOnly Property EmpresaNF_evtrnf() As Global.Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Global.Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaNF_evtrnf) Then
                        where = Me._clause.JoinConditions(ColumnNames.EmpresaNF_evtrnf)
                    Else
                        where = New Global.Talledex.UAU.DAL.JoinCondition(ColumnNames.EmpresaNF_evtrnf, _EventoREINFNotaFiscalSaida.Parameters.EmpresaNF_evtrnf, "", Global.Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalSaida")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNF_evtrnf() As Global.Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Global.Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumNF_evtrnf) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumNF_evtrnf)
                    Else
                        where = New Global.Talledex.UAU.DAL.JoinCondition(ColumnNames.NumNF_evtrnf, _EventoREINFNotaFiscalSaida.Parameters.NumNF_evtrnf, "", Global.Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalSaida")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEvento_evtrnf() As Global.Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Global.Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumEvento_evtrnf) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumEvento_evtrnf)
                    Else
                        where = New Global.Talledex.UAU.DAL.JoinCondition(ColumnNames.NumEvento_evtrnf, _EventoREINFNotaFiscalSaida.Parameters.NumEvento_evtrnf, "", Global.Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalSaida")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotalBruto_evtrnf() As Global.Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Global.Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValTotalBruto_evtrnf) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValTotalBruto_evtrnf)
                    Else
                        where = New Global.Talledex.UAU.DAL.JoinCondition(ColumnNames.ValTotalBruto_evtrnf, _EventoREINFNotaFiscalSaida.Parameters.ValTotalBruto_evtrnf, "", Global.Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalSaida")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseCalculoINSS_evtrnf() As Global.Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Global.Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValBaseCalculoINSS_evtrnf) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValBaseCalculoINSS_evtrnf)
                    Else
                        where = New Global.Talledex.UAU.DAL.JoinCondition(ColumnNames.ValBaseCalculoINSS_evtrnf, _EventoREINFNotaFiscalSaida.Parameters.ValBaseCalculoINSS_evtrnf, "", Global.Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalSaida")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValINSS_evtrnf() As Global.Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Global.Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValINSS_evtrnf) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValINSS_evtrnf)
                    Else
                        where = New Global.Talledex.UAU.DAL.JoinCondition(ColumnNames.ValINSS_evtrnf, _EventoREINFNotaFiscalSaida.Parameters.ValINSS_evtrnf, "", Global.Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EventoREINFNotaFiscalSaida")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause As Global.Talledex.UAU.DAL.JoinParameter
        End Class

    End Class
#End Region

#Region "Joins"
    ''' <summary>
    ''' Typed view over ListJoinsParameter: the default property wraps the stored JoinParameter for
    ''' an alias in a JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns Nothing for an unknown alias instead of raising an error, so callers must check
        ''' the result. Each successful call returns a new JoinClause over the same JoinParameter.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property

    End Class

#End Region

    ''' <summary>
    ''' Builds a positional INSERT from the parameters that CreateParameters appends. Each parameter
    ''' name loses its @ and becomes a bracketed column, and each parameter adds one ? placeholder.
    ''' The trailing comma is cut by taking Length - 1 characters, which needs at least one
    ''' parameter; CreateParameters always adds six. For example, the text becomes INSERT INTO
    ''' [QuerySource] ([EmpresaNF_evtrnf],[NumNF_evtrnf],...) VALUES (?,?,?,?,?,?), with the
    ''' placeholders bound in append order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim command As New Command()
        Dim strSQLC As New System.Text.StringBuilder
        Dim strSQLv As New System.Text.StringBuilder
        command.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(command)
        For Each p As Parameter In command.Parameters
            strSQLC.Append("[")
            strSQLC.Append(p.Name.Replace("@", ""))
            strSQLC.Append("],")
            strSQLv.Append("?,")
        Next
        command.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", MyBase.QuerySource, _
            strSQLC.ToString(0, strSQLC.Length - 1), _
            strSQLv.ToString(0, strSQLv.Length - 1))

        Return command
    End Function

    ''' <summary>
    ''' Uses the same parameter set and order as the insert; the SQL text comes from GetSQLUpdate,
    ''' which receives those parameters.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim command As Command = New Command()
        command.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(command)
        command.CommandText = MyBase.GetSQLUpdate(command.Parameters)
        Return command

    End Function

    ''' <summary>
    ''' Only the three key parameters are appended, in the GetPrimaryKeyFields order. The
    ''' declaration text from CriaDeclaracaoParametros comes first, followed by the DELETE with the
    ''' key predicate from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim strSQL As New System.Text.StringBuilder()
        Dim command As Command = New Command()
        command.CommandType = CommandTypeEnum.adCmdText
        command.Parameters.Append(_EventoREINFNotaFiscalSaida.Parameters.EmpresaNF_evtrnf)
        command.Parameters.Append(_EventoREINFNotaFiscalSaida.Parameters.NumEvento_evtrnf)
        command.Parameters.Append(_EventoREINFNotaFiscalSaida.Parameters.NumNF_evtrnf)

        command.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(command)

        command.CommandText += "DELETE FROM [" & MyBase.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return command

    End Function

    ''' <summary>
    ''' Appends all six parameters in column order. The insert's column list and placeholders follow
    ''' this order, so reordering these lines reorders the INSERT. NumNF_evtrnf comes before
    ''' NumEvento_evtrnf here, unlike the key order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_EventoREINFNotaFiscalSaida.Parameters.EmpresaNF_evtrnf)
        cmd.Parameters.Append(_EventoREINFNotaFiscalSaida.Parameters.NumNF_evtrnf)
        cmd.Parameters.Append(_EventoREINFNotaFiscalSaida.Parameters.NumEvento_evtrnf)
        cmd.Parameters.Append(_EventoREINFNotaFiscalSaida.Parameters.ValTotalBruto_evtrnf)
        cmd.Parameters.Append(_EventoREINFNotaFiscalSaida.Parameters.ValBaseCalculoINSS_evtrnf)
        cmd.Parameters.Append(_EventoREINFNotaFiscalSaida.Parameters.ValINSS_evtrnf)

    End Sub

    ''' <summary>
    ''' Key columns in the order that the load and delete paths append their key parameters; keep
    ''' all three lists in step.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"EmpresaNF_evtrnf", "NumEvento_evtrnf", "NumNF_evtrnf"}
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and then stepping forward.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An index at or past RowCount steps forward RowCount - 1 times. With 10 rows,
        ' Item(25) makes nine moves.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()

            Dim i As Integer
            For i = 0 To RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero and negative indexes both land on the first row. With no rows loaded, the first
            ' branch runs instead, because 0 >= 0, and its loop from 0 to -2 makes no moves.
            MyBase.Rewind()
            Return
        Else
            ' Otherwise the cursor steps Index times from the first row: Item(3) rewinds and then
            ' moves three times, which lands on the fourth row.
            MyBase.Rewind()

            Dim i As Integer
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub



    ''' <summary>
    ''' Created on the first read of Joins and registered with the Query at that moment.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' SetJoins runs only once, when the proxy is made, so the Query and this property go on
    ''' sharing the same list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Validation step run by AddNew, Insert and Alter before they touch any data; any exception
    ''' from ValidaDadosNotNull propagates to the caller.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEventoREINFNotaFiscalSaidaInfo As EventoREINFNotaFiscalSaidaInfo)
        Try
            ValidaDadosNotNull(objEventoREINFNotaFiscalSaidaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal EmpresaNF_evtrnf As Int16, ByVal NumEvento_evtrnf As Int64, ByVal NumNF_evtrnf As Int32)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objEventoREINFNotaFiscalSaidaInfo As EventoREINFNotaFiscalSaidaInfo)
        Dim strMensagem As String = ""
        Try
            If strMensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", strMensagem)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Reuses or adds a row, then copies all six values into it. When rows are already loaded,
    ''' FindByPrimaryKey looks for a row with the same key: if one is found its values are
    ''' overwritten, and a new row is added only at EOF. With an empty set a row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEventoREINFNotaFiscalSaidaInfo As EventoREINFNotaFiscalSaidaInfo)
        Try
            ValidaDados(objEventoREINFNotaFiscalSaidaInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objEventoREINFNotaFiscalSaidaInfo)
                ' EOF after the search means that no loaded row has this key.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The typed setters write to the current row, so these assignments depend on the
            ' positioning above. The key fields are written first, then the three Double values.
            Me.EmpresaNF_evtrnf = objEventoREINFNotaFiscalSaidaInfo.EmpresaNF_evtrnf
            Me.NumNF_evtrnf = objEventoREINFNotaFiscalSaidaInfo.NumNF_evtrnf
            Me.NumEvento_evtrnf = objEventoREINFNotaFiscalSaidaInfo.NumEvento_evtrnf
            Me.ValTotalBruto_evtrnf = objEventoREINFNotaFiscalSaidaInfo.ValTotalBruto_evtrnf
            Me.ValBaseCalculoINSS_evtrnf = objEventoREINFNotaFiscalSaidaInfo.ValBaseCalculoINSS_evtrnf
            Me.ValINSS_evtrnf = objEventoREINFNotaFiscalSaidaInfo.ValINSS_evtrnf
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the Info object, then hands it to the base Insert.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objEventoREINFNotaFiscalSaidaInfo As EventoREINFNotaFiscalSaidaInfo)
        Try
            ValidaDados(objEventoREINFNotaFiscalSaidaInfo)
            MyBase.Insert(objEventoREINFNotaFiscalSaidaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the Info object, then hands it to the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objEventoREINFNotaFiscalSaidaInfo As EventoREINFNotaFiscalSaidaInfo)
        Try
            ValidaDados(objEventoREINFNotaFiscalSaidaInfo)
            MyBase.Alter(objEventoREINFNotaFiscalSaidaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Shorter overload: only the three key fields are set on a new Info object, and that is enough
    ''' because the Info-based Delete reads only the key.
    ''' </summary>
    Public Overloads Sub Delete(ByVal EmpresaNF_evtrnf As Int16, ByVal NumEvento_evtrnf As Int64, ByVal NumNF_evtrnf As Int32)
        Try
            ValidaDELETE(EmpresaNF_evtrnf, NumEvento_evtrnf, NumNF_evtrnf)
            Dim objInfo As New EventoREINFNotaFiscalSaidaInfo()
            objInfo.EmpresaNF_evtrnf = EmpresaNF_evtrnf
            objInfo.NumEvento_evtrnf = NumEvento_evtrnf
            objInfo.NumNF_evtrnf = NumNF_evtrnf
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then keeps the loaded rows in step. When rows are loaded,
    ''' the cursor position and filter are stored first, because FindByPrimaryKey moves the cursor.
    ''' The row with the same key is then removed from the recordset and the change is accepted for
    ''' that row only, and finally the stored position and filter are restored.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objEventoREINFNotaFiscalSaidaInfo As EventoREINFNotaFiscalSaidaInfo)
        Dim objEventoREINFNotaFiscalSaida As New EventoREINFNotaFiscalSaida()
        Try
            ValidaDELETE(objEventoREINFNotaFiscalSaidaInfo.EmpresaNF_evtrnf, objEventoREINFNotaFiscalSaidaInfo.NumEvento_evtrnf, objEventoREINFNotaFiscalSaidaInfo.NumNF_evtrnf)
            MyBase.Delete(objEventoREINFNotaFiscalSaidaInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh Info object that carries only the key is used for the search.
                Dim objInfo As New EventoREINFNotaFiscalSaidaInfo()
                objInfo.EmpresaNF_evtrnf = objEventoREINFNotaFiscalSaidaInfo.EmpresaNF_evtrnf
                objInfo.NumEvento_evtrnf = objEventoREINFNotaFiscalSaidaInfo.NumEvento_evtrnf
                objInfo.NumNF_evtrnf = objEventoREINFNotaFiscalSaidaInfo.NumNF_evtrnf
                MyBase.FindByPrimaryKey(objInfo)
                ' EOF here means the deleted row was not in the loaded set, so nothing is removed
                ' locally.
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
    ''' Copies the current row into a new Info object, in the same shape that AddNew, Insert and
    ''' Alter accept.
    ''' </summary>
    Public Function GetInfoData() As EventoREINFNotaFiscalSaidaInfo
        Dim objInfo As New EventoREINFNotaFiscalSaidaInfo()
        ' With no current row, EOF or BOF holds. In that case no field is read and the
        ' returned object keeps its default values.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            objInfo.EmpresaNF_evtrnf = Me.EmpresaNF_evtrnf
            objInfo.NumNF_evtrnf = Me.NumNF_evtrnf
            objInfo.NumEvento_evtrnf = Me.NumEvento_evtrnf
            objInfo.ValTotalBruto_evtrnf = Me.ValTotalBruto_evtrnf
            objInfo.ValBaseCalculoINSS_evtrnf = Me.ValBaseCalculoINSS_evtrnf
            objInfo.ValINSS_evtrnf = Me.ValINSS_evtrnf
        End If
        Return objInfo
    End Function

End Class
