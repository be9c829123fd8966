' Maps the VendaRecClientes table onto a recordset-backed entity: typed and string properties read
' and write the current row through the base SqlClientEntity, and VendaRecClientesInfo objects are
' copied into and out of that row. LoadAll and LoadByPrimaryKey build SQL text from QuerySource.
' Insert, Alter and Delete validate an Info and pass it to the base class, and the protected
' command overrides build the INSERT, UPDATE and DELETE commands the base class asks for. Where,
' Aggregate and Joins each create one helper per entity on first use; their column properties
' register parameters on the shared Query object, and the reset methods clear the helper caches
' and the Query lists together. The nested Parameters, ColumnNames and MyFields types supply the
' per-column parameter definitions, names and field slots that all of this uses.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Public MustInherit Class _VendaRecClientes
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' One Field slot per column, handed to GetField together with the column name by every typed
    ''' property; it lives as long as the entity.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' Changing this changes the FROM, INSERT INTO and DELETE FROM targets and the source
        ' passed with each where parameter. The join tear-offs spell the table name out
        ' separately.
        Me.QuerySource = "VendaRecClientes"
    End Sub

    ''' <summary>
    ''' Adds an empty row through the base class. The Info overload below may reuse an existing row
    ''' instead.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim dicParametros As ListDictionary = Nothing
        ' Passing Nothing for the parameter dictionary sends no parameter declarations, so every
        ' row of QuerySource is read unfiltered and the name is not bracketed, unlike
        ' LoadByPrimaryKey.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, dicParametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the rows matching all four key columns and returns LoadFromSql's result. The
    ''' dictionary holds the argument values, and CriaDeclaracaoParametros turns it into a
    ''' declaration prefix placed before the SELECT. The base GetWherePrimaryKey supplies the
    ''' condition text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Cliente_Vrc As Integer, ByVal Empresa_vrc As Short, ByVal Num_Vrc As Integer, ByVal Obra_Vrc As String) As Boolean
        Dim dicParametros As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""
        ' The key parameters go in the order Empresa, Num, Obra, Cliente, the same order
        ' GetDeleteCommand appends them. GetPrimaryKeyFields lists Cliente first.
        dicParametros.Add(Parameters.Empresa_vrc, Empresa_vrc)
        dicParametros.Add(Parameters.Num_Vrc, Num_Vrc)
        dicParametros.Add(Parameters.Obra_Vrc, Obra_Vrc)
        dicParametros.Add(Parameters.Cliente_Vrc, Cliente_Vrc)
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(dicParametros)
        ' strWhere is still empty at this point, so the text built here stops at WHERE. The key
        ' condition is joined on only inside the LoadFromSql call, so keep GetWherePrimaryKey
        ' ahead of that call.
        strSql = strSql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere
        strWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strSql + strWhere, dicParametros, CommandTypeEnum.adCmdText)
    End Function

    Public Function ColumnNamesCOM() As VendaRecClientesColumnNames
        ' A Static local in an instance method is kept per instance, so each entity creates its
        ' column-name object on the first call and returns that same object afterwards.
        Static objColumnNames As VendaRecClientesColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New VendaRecClientesColumnNames()
        End If
        Return objColumnNames
    End Function

#Region "Properties"

    ''' <summary>
    ''' Each typed accessor passes its MyFields slot and column name to GetField and converts
    ''' through the matching base Get or Set helper, so the value comes from or goes to the current
    ''' row of the loaded set.
    ''' </summary>
    Public Overridable Property Empresa_vrc() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vrc, "Empresa_vrc"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_vrc, "Empresa_vrc"), Value)
        End Set
    End Property

    Public Overridable Property Num_Vrc() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_Vrc, "Num_Vrc"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_Vrc, "Num_Vrc"), Value)
        End Set
    End Property

    Public Overridable Property Obra_Vrc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_Vrc, "Obra_Vrc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_Vrc, "Obra_Vrc"), Value)
        End Set
    End Property

    Public Overridable Property Cliente_Vrc() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Cliente_Vrc, "Cliente_Vrc"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Cliente_Vrc, "Cliente_Vrc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte holds 0 through 255, matching the TinyInt type given to this column's parameter.
    ''' </summary>
    Public Overridable Property Tipo_Vrc() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_Vrc, "Tipo_Vrc"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_Vrc, "Tipo_Vrc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' AddNew and GetInfoData treat this column as nullable and check IsColumnNull before copying
    ''' it, unlike the other columns.
    ''' </summary>
    Public Overridable Property PorcTitular_Vrc() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcTitular_Vrc, "PorcTitular_Vrc"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcTitular_Vrc, "PorcTitular_Vrc"), Value)
        End Set
    End Property

    Public Overridable Property EmiteBoleto_Vrc() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.EmiteBoleto_Vrc, "EmiteBoleto_Vrc"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.EmiteBoleto_Vrc, "EmiteBoleto_Vrc"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' A null column reads as String.Empty, and assigning String.Empty stores null instead of a
    ''' value. Any other text is converted by the base SetXAsString helper and then written through
    ''' the typed property, so it follows the same path as a direct assignment. For example,
    ''' s_Tipo_Vrc = "" nulls Tipo_Vrc, and reading s_Tipo_Vrc afterwards gives "" again.
    ''' </summary>
    Public Overridable Property s_Empresa_vrc() As String
        Get
            If Me.IsColumnNull("Empresa_vrc") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vrc, "Empresa_vrc"))
            End If
        End Get
        Set(ByVal Value As String)
            ' With VB string equality, Nothing compares equal to String.Empty, so assigning
            ' Nothing also nulls the column.
            If String.Empty = Value Then
                Me.SetColumnNull("Empresa_vrc")
            Else
                Me.Empresa_vrc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_Vrc() As String
        Get
            If Me.IsColumnNull("Num_Vrc") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_Vrc, "Num_Vrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Num_Vrc")
            Else
                Me.Num_Vrc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because String.Empty is read as a request for null, this property cannot store an empty
    ''' Obra_Vrc.
    ''' </summary>
    Public Overridable Property s_Obra_Vrc() As String
        Get
            If Me.IsColumnNull("Obra_Vrc") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_Vrc, "Obra_Vrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Obra_Vrc")
            Else
                Me.Obra_Vrc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Cliente_Vrc() As String
        Get
            If Me.IsColumnNull("Cliente_Vrc") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cliente_Vrc, "Cliente_Vrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Cliente_Vrc")
            Else
                Me.Cliente_Vrc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_Vrc() As String
        Get
            If Me.IsColumnNull("Tipo_Vrc") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_Vrc, "Tipo_Vrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Tipo_Vrc")
            Else
                Me.Tipo_Vrc = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcTitular_Vrc() As String
        Get
            If Me.IsColumnNull("PorcTitular_Vrc") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcTitular_Vrc, "PorcTitular_Vrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcTitular_Vrc")
            Else
                Me.PorcTitular_Vrc = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmiteBoleto_Vrc() As String
        Get
            If Me.IsColumnNull("EmiteBoleto_Vrc") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.EmiteBoleto_Vrc, "EmiteBoleto_Vrc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("EmiteBoleto_Vrc")
            Else
                Me.EmiteBoleto_Vrc = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions on the owning entity's Query. The column properties on this class
    ''' cache the WhereParameter they create, so reading Where.Num_Vrc twice refers to one
    ''' condition. The TearOff properties create and register a new condition on each read, which is
    ''' how a second condition on the same column is added. The clause reaches Query and QuerySource
    ''' only through the BusinessEntity it was given.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and kept. It holds a back reference to this clause to reach the
        ''' entity.
        ''' </summary>
        Public ReadOnly Property TearOff() As WhereClause.TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New WhereClause.TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As WhereClause.TearOffWhereParameter

#Region "TearOff's"
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Every read builds a fresh Equal parameter for the column, adds it to the query under
            ''' QuerySource, and returns it so the caller can go on configuring it.
            ''' </summary>
            Public ReadOnly Property Empresa_vrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vrc, Parameters.Empresa_vrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_Vrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Vrc, Parameters.Num_Vrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_Vrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Vrc, Parameters.Obra_Vrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cliente_Vrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cliente_Vrc, Parameters.Cliente_Vrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_Vrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_Vrc, Parameters.Tipo_Vrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcTitular_Vrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcTitular_Vrc, Parameters.PorcTitular_Vrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmiteBoleto_Vrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmiteBoleto_Vrc, Parameters.EmiteBoleto_Vrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first read goes through TearOff, which registers the parameter. Later reads return
        ''' the cached one without registering it again, and after WhereClauseReset the next read
        ''' registers a new one.
        ''' </summary>
        Public ReadOnly Property Empresa_vrc() As WhereParameter
            Get
                If _Empresa_vrc_W Is Nothing Then
                    _Empresa_vrc_W = TearOff.Empresa_vrc
                End If
                Return _Empresa_vrc_W
            End Get
        End Property

        Public ReadOnly Property Num_Vrc() As WhereParameter
            Get
                If _Num_Vrc_W Is Nothing Then
                    _Num_Vrc_W = TearOff.Num_Vrc
                End If
                Return _Num_Vrc_W
            End Get
        End Property

        Public ReadOnly Property Obra_Vrc() As WhereParameter
            Get
                If _Obra_Vrc_W Is Nothing Then
                    _Obra_Vrc_W = TearOff.Obra_Vrc
                End If
                Return _Obra_Vrc_W
            End Get
        End Property

        Public ReadOnly Property Cliente_Vrc() As WhereParameter
            Get
                If _Cliente_Vrc_W Is Nothing Then
                    _Cliente_Vrc_W = TearOff.Cliente_Vrc
                End If
                Return _Cliente_Vrc_W
            End Get
        End Property

        Public ReadOnly Property Tipo_Vrc() As WhereParameter
            Get
                If _Tipo_Vrc_W Is Nothing Then
                    _Tipo_Vrc_W = TearOff.Tipo_Vrc
                End If
                Return _Tipo_Vrc_W
            End Get
        End Property

        Public ReadOnly Property PorcTitular_Vrc() As WhereParameter
            Get
                If _PorcTitular_Vrc_W Is Nothing Then
                    _PorcTitular_Vrc_W = TearOff.PorcTitular_Vrc
                End If
                Return _PorcTitular_Vrc_W
            End Get
        End Property

        Public ReadOnly Property EmiteBoleto_Vrc() As WhereParameter
            Get
                If _EmiteBoleto_Vrc_W Is Nothing Then
                    _EmiteBoleto_Vrc_W = TearOff.EmiteBoleto_Vrc
                End If
                Return _EmiteBoleto_Vrc_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes the query's where list together. Flushing alone
        ''' would keep the cached objects, and the next read of a column property would return one
        ''' the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_vrc_W = Nothing
            _Num_Vrc_W = Nothing
            _Obra_Vrc_W = Nothing
            _Cliente_Vrc_W = Nothing
            _Tipo_Vrc_W = Nothing
            _PorcTitular_Vrc_W = Nothing
            _EmiteBoleto_Vrc_W = Nothing
            _entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Cache for the column properties above. Nothing means this clause has not yet registered
        ''' a condition for that column.
        ''' </summary>
        Private _Empresa_vrc_W As WhereParameter = Nothing
        Private _Num_Vrc_W As WhereParameter = Nothing
        Private _Obra_Vrc_W As WhereParameter = Nothing
        Private _Cliente_Vrc_W As WhereParameter = Nothing
        Private _Tipo_Vrc_W As WhereParameter = Nothing
        Private _PorcTitular_Vrc_W As WhereParameter = Nothing
        Private _EmiteBoleto_Vrc_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    '''     Utility class that is used to access the WhereClause property of the 
    '''     business objects in order to use the intellisense of VS. The WhereClause class
    '''     has a TearOff subclass that emulates the idea of a multiple inheritance 
    '''     scenario. This helps the developers to use inteliisense in VS for both the
    '''     WhereClause and TearOff subclass.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' One WhereClause per entity, kept for the entity's lifetime, so its cached parameters
            ' carry over between queries until WhereClauseReset is called.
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
    ''' Mirrors WhereClause for aggregates. The cached column properties register an
    ''' AggregateParameter once, the TearOff properties register a new one on each read, and
    ''' AggregateClauseReset clears the cache and the query's aggregate list together. Unlike where
    ''' parameters, these are added without QuerySource.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As AggregateClause.TearOffAggregateParameter
            Get

                If _tearOff Is Nothing Then
                    _tearOff = New AggregateClause.TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As AggregateClause.TearOffAggregateParameter

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each read creates an AggregateParameter from the column name and its parameter
            ''' definition and appends it to the query's aggregate list. The local is named where
            ''' but holds an aggregate.
            ''' </summary>
            Public ReadOnly Property Empresa_vrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vrc, Parameters.Empresa_vrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_Vrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Vrc, Parameters.Num_Vrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_Vrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Vrc, Parameters.Obra_Vrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cliente_Vrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cliente_Vrc, Parameters.Cliente_Vrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_Vrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_Vrc, Parameters.Tipo_Vrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcTitular_Vrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcTitular_Vrc, Parameters.PorcTitular_Vrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmiteBoleto_Vrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmiteBoleto_Vrc, Parameters.EmiteBoleto_Vrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached after the first read, so repeated reads do not append duplicates until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_vrc() As AggregateParameter
            Get
                If _Empresa_vrc_W Is Nothing Then
                    _Empresa_vrc_W = TearOff.Empresa_vrc
                End If
                Return _Empresa_vrc_W
            End Get
        End Property

        Public ReadOnly Property Num_Vrc() As AggregateParameter
            Get
                If _Num_Vrc_W Is Nothing Then
                    _Num_Vrc_W = TearOff.Num_Vrc
                End If
                Return _Num_Vrc_W
            End Get
        End Property

        Public ReadOnly Property Obra_Vrc() As AggregateParameter
            Get
                If _Obra_Vrc_W Is Nothing Then
                    _Obra_Vrc_W = TearOff.Obra_Vrc
                End If
                Return _Obra_Vrc_W
            End Get
        End Property

        Public ReadOnly Property Cliente_Vrc() As AggregateParameter
            Get
                If _Cliente_Vrc_W Is Nothing Then
                    _Cliente_Vrc_W = TearOff.Cliente_Vrc
                End If
                Return _Cliente_Vrc_W
            End Get
        End Property

        Public ReadOnly Property Tipo_Vrc() As AggregateParameter
            Get
                If _Tipo_Vrc_W Is Nothing Then
                    _Tipo_Vrc_W = TearOff.Tipo_Vrc
                End If
                Return _Tipo_Vrc_W
            End Get
        End Property

        Public ReadOnly Property PorcTitular_Vrc() As AggregateParameter
            Get
                If _PorcTitular_Vrc_W Is Nothing Then
                    _PorcTitular_Vrc_W = TearOff.PorcTitular_Vrc
                End If
                Return _PorcTitular_Vrc_W
            End Get
        End Property

        Public ReadOnly Property EmiteBoleto_Vrc() As AggregateParameter
            Get
                If _EmiteBoleto_Vrc_W Is Nothing Then
                    _EmiteBoleto_Vrc_W = TearOff.EmiteBoleto_Vrc
                End If
                Return _EmiteBoleto_Vrc_W
            End Get
        End Property

        ''' <summary>
        ''' Same pairing as WhereClauseReset: clearing only the cache, or only
        ''' FlushAggregateParameters, leaves the two out of step.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_vrc_W = Nothing
            _Num_Vrc_W = Nothing
            _Obra_Vrc_W = Nothing
            _Cliente_Vrc_W = Nothing
            _Tipo_Vrc_W = Nothing
            _PorcTitular_Vrc_W = Nothing
            _EmiteBoleto_Vrc_W = Nothing
            _entity.Query.FlushAggregateParameters()

        End Sub

        Private _Empresa_vrc_W As AggregateParameter = Nothing
        Private _Num_Vrc_W As AggregateParameter = Nothing
        Private _Obra_Vrc_W As AggregateParameter = Nothing
        Private _Cliente_Vrc_W As AggregateParameter = Nothing
        Private _Tipo_Vrc_W As AggregateParameter = Nothing
        Private _PorcTitular_Vrc_W As AggregateParameter = Nothing
        Private _EmiteBoleto_Vrc_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
    End Class

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Created once per entity on first read.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' Builds a positional INSERT from the parameter list that CreateParameters also gives the
    ''' update. Each parameter name minus its @ becomes a bracketed column, and each parameter adds
    ''' one ? placeholder, so column order and value order both follow parameter order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass()
        Dim cols As StringBuilder = New StringBuilder()
        Dim values As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        Dim p As UAUADODB.Parameter
        ' With the seven parameters this yields [Empresa_vrc],[Num_Vrc],...,[EmiteBoleto_Vrc], and
        ' ?,?,?,?,?,?,?, each ending with a trailing comma.
        For Each p In cmd.Parameters
            cols.Append("[")
            cols.Append(p.Name.Replace("@", ""))
            cols.Append("],")
            values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. This needs at least one parameter, and
        ' CreateParameters always appends seven.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",
            QuerySource,
            cols.ToString(0, cols.Length - 1),
            values.ToString(0, values.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Appends all seven parameters and lets the base GetSQLUpdate turn that collection into the
    ''' statement text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the four key parameters are appended. CriaDeclaracaoParametros(cmd) writes a
    ''' declaration prefix for them, and the DELETE with the base key condition follows in the same
    ''' command text.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim sqlString As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Empresa_vrc)
        cmd.Parameters.Append(Parameters.Num_Vrc)
        cmd.Parameters.Append(Parameters.Obra_Vrc)
        cmd.Parameters.Append(Parameters.Cliente_Vrc)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Appends one parameter per column, key columns first. The INSERT column list and placeholders
    ''' follow this order, so reordering these lines reorders that statement.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Empresa_vrc)
        cmd.Parameters.Append(Parameters.Num_Vrc)
        cmd.Parameters.Append(Parameters.Obra_Vrc)
        cmd.Parameters.Append(Parameters.Cliente_Vrc)
        cmd.Parameters.Append(Parameters.Tipo_Vrc)
        cmd.Parameters.Append(Parameters.PorcTitular_Vrc)
        cmd.Parameters.Append(Parameters.EmiteBoleto_Vrc)
    End Sub

    ''' <summary>
    ''' Four-column key, listed as Cliente, Empresa, Num, Obra. The parameter lists in this class
    ''' use the order Empresa, Num, Obra, Cliente.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {ColumnNames.Cliente_Vrc, ColumnNames.Empresa_vrc, ColumnNames.Num_Vrc, ColumnNames.Obra_Vrc}
    End Function

    ''' <summary>
    ''' Moves the cursor by rewinding and then stepping forward, so the cost grows with the index.
    ''' An Index of 0 or less gives the first row. An Index of 2 gives the third row after two
    ''' MoveNext calls. An index at or past RowCount, for example 5 with 3 rows, makes
    ''' RowCount - 1 calls and leaves the cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal [Index] As Integer)
        Dim i As Integer
        If [Index] >= Me.RowCount Then
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

        ElseIf [Index] <= 0 Then
            Me.Rewind()

        Else
            Me.Rewind()

            For i = 0 To [Index] - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Creates the proxy and hands it to Query.SetJoins only once. Later reads return the same
    ''' proxy, so joins added through it stay attached to the query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Single validation entry used by AddNew, Insert and Alter. It forwards to ValidaDadosNotNull
    ''' and lets any exception pass through.
    ''' </summary>
    Private Sub ValidaDados(ByVal objVendaRecClientesInfo As VendaRecClientesInfo)
        Try
            ValidaDadosNotNull(objVendaRecClientesInfo)
        Catch ex As Exception
            ' Throw with no argument rethrows the caught exception with its original stack trace;
            ' the same holds for the other catch blocks here.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Cliente_Vrc As Integer, ByVal Empresa_vrc As Int16, ByVal Num_Vrc As Integer, ByVal Obra_Vrc As String)

    End Sub

    ''' <summary>
    ''' Collects the names of required fields that are Nothing into a comma-ended list and throws
    ''' ExceptionValoresInvalidos with that list. Only Obra_Vrc is checked: when it is Nothing the
    ''' list is "Obra_Vrc," and the exception is thrown, while an empty string passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVendaRecClientesInfo As VendaRecClientesInfo)

        Dim StrCamposObrigatorios As String = ""
        Try

            If objVendaRecClientesInfo.Obra_Vrc Is Nothing Then StrCamposObrigatorios += "Obra_Vrc,"
            If Not StrCamposObrigatorios = "" Then Throw New ExceptionValoresInvalidos("", StrCamposObrigatorios)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Writes an Info into the loaded set, either as a new row or over an existing one. With rows
    ''' loaded it first searches by key: if the key is found the cursor stays on that row and the
    ''' assignments below overwrite it; otherwise a row is added. With no rows there is nothing to
    ''' search, so it adds a row directly.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVendaRecClientesInfo As VendaRecClientesInfo)

        Try

            ValidaDados(objVendaRecClientesInfo)
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(CType(objVendaRecClientesInfo, Info))
                ' EOF after the search means no loaded row has this key.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Empresa_vrc = objVendaRecClientesInfo.Empresa_vrc
            Num_Vrc = objVendaRecClientesInfo.Num_Vrc
            Obra_Vrc = objVendaRecClientesInfo.Obra_Vrc
            Cliente_Vrc = objVendaRecClientesInfo.Cliente_Vrc
            Tipo_Vrc = objVendaRecClientesInfo.Tipo_Vrc
            ' A null PorcTitular_Vrc in the Info becomes a null here rather than a number. The
            ' other columns are copied directly, so they always receive the Info's value.
            If objVendaRecClientesInfo.IsColumnNull(objVendaRecClientesInfo.ColumnNames().PorcTitular_Vrc) Then
                Me.SetColumnNull(objVendaRecClientesInfo.ColumnNames().PorcTitular_Vrc)
            Else
                PorcTitular_Vrc = objVendaRecClientesInfo.PorcTitular_Vrc
            End If
            EmiteBoleto_Vrc = objVendaRecClientesInfo.EmiteBoleto_Vrc

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Insert and Alter both validate first and then hand the Info, cast to Info, to the matching
    ''' base method.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objVendaRecClientesInfo As VendaRecClientesInfo)

        Try
            ValidaDados(objVendaRecClientesInfo)
            MyBase.Insert(CType(objVendaRecClientesInfo, Info))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Alter(ByVal objVendaRecClientesInfo As VendaRecClientesInfo)

        Try
            ValidaDados(objVendaRecClientesInfo)
            MyBase.Alter(CType(objVendaRecClientesInfo, Info))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info holding only the four key values and goes through the Info overload, so both
    ''' delete paths run the same steps. The other columns keep the Info's defaults.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Cliente_Vrc As Integer, ByVal Empresa_vrc As Int16, ByVal Num_Vrc As Integer, ByVal Obra_Vrc As String)

        Try
            ValidaDELETE(Cliente_Vrc, Empresa_vrc, Num_Vrc, Obra_Vrc)
            Dim objInfo As New VendaRecClientesInfo()

            objInfo.Empresa_vrc = Empresa_vrc
            objInfo.Num_Vrc = Num_Vrc
            objInfo.Obra_Vrc = Obra_Vrc
            objInfo.Cliente_Vrc = Cliente_Vrc

            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same key from the loaded set so the
    ''' in-memory rows match. The current position and filter are stored before the search and
    ''' restored after it, so a caller walking the set keeps its place.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objVendaRecClientesInfo As VendaRecClientesInfo)
        Dim VendaRecClientesDAO As New VendaRecClientes()
        Try
            ValidaDELETE(objVendaRecClientesInfo.Cliente_Vrc, objVendaRecClientesInfo.Empresa_vrc, objVendaRecClientesInfo.Num_Vrc, objVendaRecClientesInfo.Obra_Vrc)

            MyBase.Delete(CType(objVendaRecClientesInfo, Info))

            ' With no rows loaded there is nothing to bring in line.
            If Me.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' Only the key columns are copied into the Info used for the search.
                Dim objPKInfo As New VendaRecClientesInfo()
                objPKInfo.Empresa_vrc = objVendaRecClientesInfo.Empresa_vrc
                objPKInfo.Num_Vrc = objVendaRecClientesInfo.Num_Vrc
                objPKInfo.Obra_Vrc = objVendaRecClientesInfo.Obra_Vrc
                objPKInfo.Cliente_Vrc = objVendaRecClientesInfo.Cliente_Vrc
                MyBase.FindByPrimaryKey(CType(objPKInfo, Info))
                ' EOF means the row is not in the loaded set, so the set is left as it is.
                If Not Me.DefaultView.EOF Then
                    ' The view is cast to the recordset class to delete just the current row, and
                    ' AcceptChanges is then applied to that same row.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns an info with default values when the view is at BOF or EOF, which is the case when
    ''' there is no current row. Otherwise it copies the current row.
    ''' </summary>
    Public Function GetInfoData() As VendaRecClientesInfo

        ' Starts from a new Info, so when there is no current row the Info's defaults are
        ' returned.
        Dim objVendaRecClientesInfo As New VendaRecClientesInfo()

        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objVendaRecClientesInfo.Empresa_vrc = Empresa_vrc
            objVendaRecClientesInfo.Num_Vrc = Num_Vrc
            objVendaRecClientesInfo.Obra_Vrc = Obra_Vrc
            objVendaRecClientesInfo.Cliente_Vrc = Cliente_Vrc
            objVendaRecClientesInfo.Tipo_Vrc = Tipo_Vrc
            ' A null PorcTitular_Vrc is not copied, which leaves the Info's default in place.
            If Not Me.IsColumnNull("PorcTitular_Vrc") Then
                objVendaRecClientesInfo.PorcTitular_Vrc = PorcTitular_Vrc
            End If
            objVendaRecClientesInfo.EmiteBoleto_Vrc = EmiteBoleto_Vrc
        End If
        Return (objVendaRecClientesInfo)

    End Function


#Region "Parameters"

    ''' <summary>
    ''' Parameter definitions, one per column, named with @ followed by the column name. Each
    ''' property calls CriaADODBAParameter on every read and stores nothing, so each use asks for a
    ''' parameter afresh. GetInsertCommand and AddJoinCondition strip the @ from these names to get
    ''' column names.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters


        Public Shared ReadOnly Property Empresa_vrc As UAUADODB.Parameter
            Get
                ' SmallInt for the Short property. The fixed-size SqlDbType columns pass 0 as the
                ' size argument.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vrc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_Vrc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Vrc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_Vrc As UAUADODB.Parameter
            Get
                ' VarChar with 5 as the size argument, the only SqlDbType column here given a
                ' non-zero size.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_Vrc", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Cliente_Vrc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Cliente_Vrc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_Vrc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Vrc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcTitular_Vrc As UAUADODB.Parameter
            Get
                ' Passed as adDouble through the helper overload that takes a DataTypeEnum and a
                ' further Short argument, unlike the other columns.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcTitular_Vrc", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

        Public Shared ReadOnly Property EmiteBoleto_Vrc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmiteBoleto_Vrc", SqlDbType.Bit, 0)
            End Get
        End Property


    End Class

#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Same names as ColumnNames, exposed as instance properties on a COM class. ColumnNamesCOM
    ''' hands out one instance per entity.
    ''' </summary>
    <ComClass()> _
    Public Class VendaRecClientesColumnNames

        Public ReadOnly Property Empresa_vrc() As String
            Get
                Return "Empresa_vrc"
            End Get
        End Property

        Public ReadOnly Property Num_Vrc() As String
            Get
                Return "Num_Vrc"
            End Get
        End Property

        Public ReadOnly Property Obra_Vrc() As String
            Get
                Return "Obra_Vrc"
            End Get
        End Property

        Public ReadOnly Property Cliente_Vrc() As String
            Get
                Return "Cliente_Vrc"
            End Get
        End Property

        Public ReadOnly Property Tipo_Vrc() As String
            Get
                Return "Tipo_Vrc"
            End Get
        End Property

        Public ReadOnly Property PorcTitular_Vrc() As String
            Get
                Return "PorcTitular_Vrc"
            End Get
        End Property

        Public ReadOnly Property EmiteBoleto_Vrc() As String
            Get
                Return "EmiteBoleto_Vrc"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Constants used when building where, aggregate and join parameters and the key list. Each one
    ''' equals the parameter name without its @.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Empresa_vrc As String = "Empresa_vrc"
        Public Const Num_Vrc As String = "Num_Vrc"
        Public Const Obra_Vrc As String = "Obra_Vrc"
        Public Const Cliente_Vrc As String = "Cliente_Vrc"
        Public Const Tipo_Vrc As String = "Tipo_Vrc"
        Public Const PorcTitular_Vrc As String = "PorcTitular_Vrc"
        Public Const EmiteBoleto_Vrc As String = "EmiteBoleto_Vrc"
    End Class

#End Region

#Region "MyFields"

    ''' <summary>
    ''' Holds one Field reference per column. The typed properties pass these slots to GetField
    ''' together with the column name.
    ''' </summary>
    Private Class MyFields
        Private _Empresa_vrc As UAUADODB.Field
        Private _Num_Vrc As UAUADODB.Field
        Private _Obra_Vrc As UAUADODB.Field
        Private _Cliente_Vrc As UAUADODB.Field
        Private _Tipo_Vrc As UAUADODB.Field
        Private _PorcTitular_Vrc As UAUADODB.Field
        Private _EmiteBoleto_Vrc As UAUADODB.Field

        Public Property Empresa_vrc() As UAUADODB.Field
            Get
                Return _Empresa_vrc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Empresa_vrc = Value
            End Set
        End Property

        Public Property Num_Vrc() As UAUADODB.Field
            Get
                Return _Num_Vrc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Num_Vrc = Value
            End Set
        End Property

        Public Property Obra_Vrc() As UAUADODB.Field
            Get
                Return _Obra_Vrc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Obra_Vrc = Value
            End Set
        End Property

        Public Property Cliente_Vrc() As UAUADODB.Field
            Get
                Return _Cliente_Vrc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Cliente_Vrc = Value
            End Set
        End Property

        Public Property Tipo_Vrc() As UAUADODB.Field
            Get
                Return _Tipo_Vrc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Tipo_Vrc = Value
            End Set
        End Property

        Public Property PorcTitular_Vrc() As UAUADODB.Field
            Get
                Return _PorcTitular_Vrc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _PorcTitular_Vrc = Value
            End Set
        End Property

        Public Property EmiteBoleto_Vrc() As UAUADODB.Field
            Get
                Return _EmiteBoleto_Vrc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _EmiteBoleto_Vrc = Value
            End Set
        End Property
    End Class

#End Region

#Region "Join Clause"

    ''' <summary>
    ''' Wraps one JoinParameter from the proxy and builds its join conditions. Conditions are stored
    ''' in the JoinParameter's JoinConditions keyed by column text, so asking for the same column
    ''' again returns the stored condition instead of adding a second one. The cached _J fields last
    ''' only as long as this wrapper, and JoinsProxy creates a new wrapper per lookup, but the
    ''' tear-off finds the stored condition by key either way.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As JoinClause.TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off receives the JoinParameter itself, not this wrapper, so it
                    ' reads and adds conditions directly on the shared parameter.
                    _tearOff = New JoinClause.TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result. ClearResultColumn removes all of them.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the stored conditions and the cached fields together. Otherwise a cached
        ''' condition that is no longer in JoinConditions would still be returned by the column
        ''' properties.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_vrc_J = Nothing
            _Num_Vrc_J = Nothing
            _Obra_Vrc_J = Nothing
            _Cliente_Vrc_J = Nothing
            _Tipo_Vrc_J = Nothing
            _PorcTitular_Vrc_J = Nothing
            _EmiteBoleto_Vrc_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = _joinparameter.JoinConditions(columnName)
            Else
                ' The last argument is Nothing here, where the tear-off properties pass
                ' "VendaRecClientes".
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If
            Return condition
        End Function

        ''' <summary>
        ''' Cached after the first read. The tear-off itself also reuses the condition stored under
        ''' the column name.
        ''' </summary>
        Public ReadOnly Property Empresa_vrc() As JoinCondition
            Get
                If _Empresa_vrc_J Is Nothing Then
                    _Empresa_vrc_J = TearOff.Empresa_vrc
                End If
                Return _Empresa_vrc_J
            End Get
        End Property

        Public ReadOnly Property Num_Vrc() As JoinCondition
            Get
                If _Num_Vrc_J Is Nothing Then
                    _Num_Vrc_J = TearOff.Num_Vrc
                End If
                Return _Num_Vrc_J
            End Get
        End Property

        Public ReadOnly Property Obra_Vrc() As JoinCondition
            Get
                If _Obra_Vrc_J Is Nothing Then
                    _Obra_Vrc_J = TearOff.Obra_Vrc
                End If
                Return _Obra_Vrc_J
            End Get
        End Property

        Public ReadOnly Property Cliente_Vrc() As JoinCondition
            Get
                If _Cliente_Vrc_J Is Nothing Then
                    _Cliente_Vrc_J = TearOff.Cliente_Vrc
                End If
                Return _Cliente_Vrc_J
            End Get
        End Property

        Public ReadOnly Property Tipo_Vrc() As JoinCondition
            Get
                If _Tipo_Vrc_J Is Nothing Then
                    _Tipo_Vrc_J = TearOff.Tipo_Vrc
                End If
                Return _Tipo_Vrc_J
            End Get
        End Property

        Public ReadOnly Property PorcTitular_Vrc() As JoinCondition
            Get
                If _PorcTitular_Vrc_J Is Nothing Then
                    _PorcTitular_Vrc_J = TearOff.PorcTitular_Vrc
                End If
                Return _PorcTitular_Vrc_J
            End Get
        End Property

        Public ReadOnly Property EmiteBoleto_Vrc() As JoinCondition
            Get
                If _EmiteBoleto_Vrc_J Is Nothing Then
                    _EmiteBoleto_Vrc_J = TearOff.EmiteBoleto_Vrc
                End If
                Return _EmiteBoleto_Vrc_J
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Looks the column up in JoinConditions and creates an Equal condition for
            ''' VendaRecClientes only when it is missing, so repeated reads return the same
            ''' condition.
            ''' </summary>
            Public ReadOnly Property Empresa_vrc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Empresa_vrc") Then
                        condition = _clause.JoinConditions("Empresa_vrc")
                    Else
                        condition = New JoinCondition("Empresa_vrc", Parameters.Empresa_vrc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaRecClientes")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Num_Vrc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Num_Vrc") Then
                        condition = _clause.JoinConditions("Num_Vrc")
                    Else
                        condition = New JoinCondition("Num_Vrc", Parameters.Num_Vrc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaRecClientes")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Obra_Vrc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Obra_Vrc") Then
                        condition = _clause.JoinConditions("Obra_Vrc")
                    Else
                        condition = New JoinCondition("Obra_Vrc", Parameters.Obra_Vrc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaRecClientes")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Cliente_Vrc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Cliente_Vrc") Then
                        condition = _clause.JoinConditions("Cliente_Vrc")
                    Else
                        condition = New JoinCondition("Cliente_Vrc", Parameters.Cliente_Vrc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaRecClientes")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Tipo_Vrc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Tipo_Vrc") Then
                        condition = _clause.JoinConditions("Tipo_Vrc")
                    Else
                        condition = New JoinCondition("Tipo_Vrc", Parameters.Tipo_Vrc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaRecClientes")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property PorcTitular_Vrc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("PorcTitular_Vrc") Then
                        condition = _clause.JoinConditions("PorcTitular_Vrc")
                    Else
                        condition = New JoinCondition("PorcTitular_Vrc", Parameters.PorcTitular_Vrc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaRecClientes")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property EmiteBoleto_Vrc() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("EmiteBoleto_Vrc") Then
                        condition = _clause.JoinConditions("EmiteBoleto_Vrc")
                    Else
                        condition = New JoinCondition("EmiteBoleto_Vrc", Parameters.EmiteBoleto_Vrc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaRecClientes")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        Private _Empresa_vrc_J As JoinCondition = Nothing
        Private _Num_Vrc_J As JoinCondition = Nothing
        Private _Obra_Vrc_J As JoinCondition = Nothing
        Private _Cliente_Vrc_J As JoinCondition = Nothing
        Private _Tipo_Vrc_J As JoinCondition = Nothing
        Private _PorcTitular_Vrc_J As JoinCondition = Nothing
        Private _EmiteBoleto_Vrc_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As JoinClause.TearOffJoinParameter
    End Class

#End Region

#Region "JoinsProxy"

    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause over the stored JoinParameter for the alias on each call, or
        ''' Nothing when the alias is not in the list, so callers must check the result before using
        ''' it.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
