' Maps the VendaImposto table onto an entity built on SqlClientEntity, whose typed and string
' properties read and write fields of the current row of the loaded recordset. Rows come from
' LoadAll or LoadByPrimaryKey. Their SQL, like the insert, update and delete commands the base
' class requests through the overrides, is built from QuerySource and the Parameters factory.
' Nested Where, Aggregate and Join clause classes register parameters on the entity's Query object
' and cache one per column. Insert and Alter check the required strings of a VendaImpostoInfo and
' delegate to the base class, while AddNew and Delete also change the loaded rows.
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB

Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Declared MustInherit, so working instances come from a derived type, such as the VendaImposto
''' that the Delete overload constructs.
''' </summary>
Public MustInherit Class _VendaImposto
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Every typed property passes its slot together with the
    ''' matching ColumnNames constant to GetField, so a new column needs both a slot here and a
    ''' constant in ColumnNames.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on the first read of Where and then reused, so every condition added through it
    ''' belongs to this entity's Query.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on the first read of Aggregate and reused in the same way as the where clause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' QuerySource is the table name that LoadAll, LoadByPrimaryKey, the insert and delete commands
    ''' and the where registrations all read, so changing it here retargets all of them. The join
    ''' tear-offs write the table name as a literal instead.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "VendaImposto"
    End Sub

    ''' <summary>
    ''' Only forwards to the base row creation. The overload that takes a VendaImpostoInfo is the
    ''' one that finds an existing row and copies values into it.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table without a filter. The Boolean result is whatever the base
    ''' LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' No parameters are needed because the statement has no placeholders, so Nothing is passed
        ' through to LoadFromSql.
        Dim parameters As ListDictionary = Nothing
        

        ' With QuerySource "VendaImposto" the text is "SELECT * FROM VendaImposto". Unlike the key
        ' lookup, the table name is not wrapped in brackets.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' The arguments are listed in the same order as GetPrimaryKeyFields, but the parameters are
    ''' added to the dictionary in table column order. Callers must pass all four key values,
    ''' because each one is added as a parameter value.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodDescCon_vimp As String, ByVal Empresa_vimp As Int16, ByVal NumVend_vimp As Int32, ByVal Obra_vimp As String) As Boolean

        ' Maps each Parameter object built by the Parameters factory to the value it should carry.
        ' The same dictionary feeds both the declaration text and LoadFromSql.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim where As String = ""
        
            ' Keys go in the same order as in CreateParameters and GetDeleteCommand: Empresa,
            ' Obra, NumVend and then CodDescCon.
            parameters.Add(_VendaImposto.Parameters.Empresa_vimp, Empresa_vimp)
        
            parameters.Add(_VendaImposto.Parameters.Obra_vimp, Obra_vimp)
        
            parameters.Add(_VendaImposto.Parameters.NumVend_vimp, NumVend_vimp)
        
            parameters.Add(_VendaImposto.Parameters.CodDescCon_vimp, CodDescCon_vimp)
        
        Dim sql As String
        ' The text starts with what CriaDeclaracaoParametros builds from the dictionary. The
        ' SELECT is appended after it, so the declarations come first in the batch.
        sql = UAUADODBUtil.CriaDeclaracaoParametros(parameters)          

        ' With QuerySource "VendaImposto" this gives the declarations followed by "SELECT * FROM
        ' [VendaImposto] WHERE " and the key condition text returned by GetWherePrimaryKey.
        sql = sql +   "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where + Me.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

#Region "ColumnNamesCOM"
    ''' <summary>
    ''' Cached wrapper returned by ColumnNamesCOM. It stays Nothing until the first call.
    ''' </summary>
    Private avl As VendaImpostoColumnNames

    ''' <summary>
    ''' Creates the wrapper once and returns the same instance on later calls. ColumnNames is marked
    ''' ComVisible(False), so COM clients read the same names through this object.
    ''' </summary>
    Public Function ColumnNamesCOM() As VendaImpostoColumnNames
        If avl Is Nothing Then
            avl = New VendaImpostoColumnNames()
        End If
        Return avl
    End Function

    ''' <summary>
    ''' Each property returns the matching ColumnNames constant, so this list and the constants must
    ''' gain or lose a column together.
    ''' </summary>
    <ComClass()>
    Public Class VendaImpostoColumnNames

        Public ReadOnly Property Empresa_vimp() As String
            Get
                Return ColumnNames.Empresa_vimp
            End Get
        End Property

        Public ReadOnly Property Obra_vimp() As String
            Get
                Return ColumnNames.Obra_vimp
            End Get
        End Property

        Public ReadOnly Property NumVend_vimp() As String
            Get
                Return ColumnNames.NumVend_vimp
            End Get
        End Property

        Public ReadOnly Property CodDescCon_vimp() As String
            Get
                Return ColumnNames.CodDescCon_vimp
            End Get
        End Property

        Public ReadOnly Property CAP_vimp() As String
            Get
                Return ColumnNames.CAP_vimp
            End Get
        End Property

        Public ReadOnly Property ValBase_vimp() As String
            Get
                Return ColumnNames.ValBase_vimp
            End Get
        End Property

        Public ReadOnly Property PorcImposto_vimp() As String
            Get
                Return ColumnNames.PorcImposto_vimp
            End Get
        End Property

        Public ReadOnly Property ValImposto_vimp() As String
            Get
                Return ColumnNames.ValImposto_vimp
            End Get
        End Property

        Public ReadOnly Property HistLanc_vimp() As String
            Get
                Return ColumnNames.HistLanc_vimp
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' These exact strings name the columns for GetField, IsColumnNull, SetColumnNull, the where,
    ''' aggregate and join parameters, and GetPrimaryKeyFields. A typo here breaks all of them at
    ''' once.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        
        Public Const Empresa_vimp As String = "Empresa_vimp"
        Public Const Obra_vimp As String = "Obra_vimp"
        Public Const NumVend_vimp As String = "NumVend_vimp"
        Public Const CodDescCon_vimp As String = "CodDescCon_vimp"
        Public Const CAP_vimp As String = "CAP_vimp"
        Public Const ValBase_vimp As String = "ValBase_vimp"
        Public Const PorcImposto_vimp As String = "PorcImposto_vimp"
        Public Const ValImposto_vimp As String = "ValImposto_vimp"
        Public Const HistLanc_vimp As String = "HistLanc_vimp"

    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' The getter finds the current row's field through GetField and converts it with GetShort. The
    ''' setter writes through SetShort. Int16 matches the SmallInt type that Parameters uses for
    ''' this column.
    ''' </summary>
    Public Overridable Property Empresa_vimp As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vimp, ColumnNames.Empresa_vimp))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_vimp, ColumnNames.Empresa_vimp), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column whose parameter is declared VarChar with size 5. ValidaDadosNotNull rejects a
    ''' Nothing value for it.
    ''' </summary>
    Public Overridable Property Obra_vimp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_vimp, ColumnNames.Obra_vimp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_vimp, ColumnNames.Obra_vimp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 matches the SqlDbType.Int parameter built for this column. It is one of the four key
    ''' columns.
    ''' </summary>
    Public Overridable Property NumVend_vimp As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_vimp, ColumnNames.NumVend_vimp))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumVend_vimp, ColumnNames.NumVend_vimp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Key column declared VarChar with size 5 in Parameters. ValidaDadosNotNull rejects Nothing
    ''' for it.
    ''' </summary>
    Public Overridable Property CodDescCon_vimp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodDescCon_vimp, ColumnNames.CodDescCon_vimp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodDescCon_vimp, ColumnNames.CodDescCon_vimp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Declared VarChar with size 30 in Parameters. It is the one non-key string that
    ''' ValidaDadosNotNull requires.
    ''' </summary>
    Public Overridable Property CAP_vimp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CAP_vimp, ColumnNames.CAP_vimp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CAP_vimp, ColumnNames.CAP_vimp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column whose parameter uses the adDouble overload, unlike the SqlDbType overload used
    ''' for the integer and string columns.
    ''' </summary>
    Public Overridable Property ValBase_vimp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValBase_vimp, ColumnNames.ValBase_vimp))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValBase_vimp, ColumnNames.ValBase_vimp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Read and written as Double through the same GetField slot pattern as ValBase_vimp.
    ''' </summary>
    Public Overridable Property PorcImposto_vimp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcImposto_vimp, ColumnNames.PorcImposto_vimp))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcImposto_vimp, ColumnNames.PorcImposto_vimp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Another Double column that shares the adDouble parameter definition of the other two value
    ''' columns.
    ''' </summary>
    Public Overridable Property ValImposto_vimp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValImposto_vimp, ColumnNames.ValImposto_vimp))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValImposto_vimp, ColumnNames.ValImposto_vimp), Value)
        End Set
    End Property

    ''' <summary>
    ''' VarChar 500 column. It is the only column whose NULL state AddNew and GetInfoData check
    ''' explicitly.
    ''' </summary>
    Public Overridable Property HistLanc_vimp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.HistLanc_vimp, ColumnNames.HistLanc_vimp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.HistLanc_vimp, ColumnNames.HistLanc_vimp), Value)
        End Set
    End Property


#End Region

#Region "String Properties"

    ''' <summary>
    ''' Each s_ property checks IsColumnNull first and returns String.Empty, so the conversion
    ''' helper never reads a NULL field. On set, an empty value stores NULL. Any other text goes
    ''' through SetShortAsString and then the typed setter, so an override of Empresa_vimp also
    ''' applies here.
    ''' </summary>
    Public Overridable Property s_Empresa_vimp() As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_vimp) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vimp, ColumnNames.Empresa_vimp))
        End Get
        Set(ByVal value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also stores NULL. For example, "" stores NULL, while "12" goes through the
            ' conversion and the Int16 setter.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Empresa_vimp)
            Else
                Me.Empresa_vimp = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same NULL mapping as s_Empresa_vimp. The value passes through the string helpers, so an
    ''' empty string can never be stored here, only NULL.
    ''' </summary>
    Public Overridable Property s_Obra_vimp() As String
        Get
            If Me.IsColumnNull(ColumnNames.Obra_vimp) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_vimp, ColumnNames.Obra_vimp))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Obra_vimp)
            Else
                Me.Obra_vimp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern with the integer helpers. A non-empty text is converted by SetIntegerAsString
    ''' before reaching the Int32 setter.
    ''' </summary>
    Public Overridable Property s_NumVend_vimp() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumVend_vimp) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_vimp, ColumnNames.NumVend_vimp))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumVend_vimp)
            Else
                Me.NumVend_vimp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Key column with the same empty-to-NULL rule. Setting "" here leaves the row with a NULL key
    ''' value in memory.
    ''' </summary>
    Public Overridable Property s_CodDescCon_vimp() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodDescCon_vimp) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CodDescCon_vimp, ColumnNames.CodDescCon_vimp))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodDescCon_vimp)
            Else
                Me.CodDescCon_vimp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-to-NULL mapping. Note that ValidaDadosNotNull checks the info object only, not
    ''' this row.
    ''' </summary>
    Public Overridable Property s_CAP_vimp() As String
        Get
            If Me.IsColumnNull(ColumnNames.CAP_vimp) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CAP_vimp, ColumnNames.CAP_vimp))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CAP_vimp)
            Else
                Me.CAP_vimp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column. Text conversion in both directions is done by the base GetDoubleAsString and
    ''' SetDoubleAsString helpers.
    ''' </summary>
    Public Overridable Property s_ValBase_vimp() As String
        Get
            If Me.IsColumnNull(ColumnNames.ValBase_vimp) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValBase_vimp, ColumnNames.ValBase_vimp))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValBase_vimp)
            Else
                Me.ValBase_vimp = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same double conversion path as s_ValBase_vimp, with NULL shown as String.Empty.
    ''' </summary>
    Public Overridable Property s_PorcImposto_vimp() As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcImposto_vimp) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcImposto_vimp, ColumnNames.PorcImposto_vimp))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PorcImposto_vimp)
            Else
                Me.PorcImposto_vimp = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same double conversion path, with NULL shown as String.Empty.
    ''' </summary>
    Public Overridable Property s_ValImposto_vimp() As String
        Get
            If Me.IsColumnNull(ColumnNames.ValImposto_vimp) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValImposto_vimp, ColumnNames.ValImposto_vimp))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValImposto_vimp)
            Else
                Me.ValImposto_vimp = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column. It uses the same empty-to-NULL rule, which matches the NULL handling AddNew
    ''' applies to this column.
    ''' </summary>
    Public Overridable Property s_HistLanc_vimp() As String
        Get
            If Me.IsColumnNull(ColumnNames.HistLanc_vimp) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.HistLanc_vimp, ColumnNames.HistLanc_vimp))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.HistLanc_vimp)
            Else
                Me.HistLanc_vimp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


#End Region

#Region " Where Clause "
    ''' <summary>
    ''' Gives one lazily created WhereParameter per column. The first read of a column property
    ''' creates the parameter through TearOff, which also registers it on the entity's Query. Later
    ''' reads return the cached object without registering again.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' The TearOff object itself is cached, but its properties are not. Each read of a TearOff
        ''' column adds a further condition on that column.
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
        ''' Created on the first TearOff read and kept for the life of this clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
		
        ''' <summary>
        ''' First read registers an Equal condition on Empresa_vimp through the tear-off. Later
        ''' reads hand back that same parameter, so changing it changes the registered condition.
        ''' </summary>
        Public ReadOnly Property Empresa_vimp() As WhereParameter
            Get
                If _Empresa_vimp_W Is Nothing Then
                    _Empresa_vimp_W = TearOff.Empresa_vimp
                End If
                Return _Empresa_vimp_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Empresa_vimp. Reading TearOff.Obra_vimp instead adds a second,
        ''' independent condition on this column.
        ''' </summary>
        Public ReadOnly Property Obra_vimp() As WhereParameter
            Get
                If _Obra_vimp_W Is Nothing Then
                    _Obra_vimp_W = TearOff.Obra_vimp
                End If
                Return _Obra_vimp_W
            End Get
        End Property

        Public ReadOnly Property NumVend_vimp() As WhereParameter
            Get
                If _NumVend_vimp_W Is Nothing Then
                    _NumVend_vimp_W = TearOff.NumVend_vimp
                End If
                Return _NumVend_vimp_W
            End Get
        End Property

        Public ReadOnly Property CodDescCon_vimp() As WhereParameter
            Get
                If _CodDescCon_vimp_W Is Nothing Then
                    _CodDescCon_vimp_W = TearOff.CodDescCon_vimp
                End If
                Return _CodDescCon_vimp_W
            End Get
        End Property

        Public ReadOnly Property CAP_vimp() As WhereParameter
            Get
                If _CAP_vimp_W Is Nothing Then
                    _CAP_vimp_W = TearOff.CAP_vimp
                End If
                Return _CAP_vimp_W
            End Get
        End Property

        Public ReadOnly Property ValBase_vimp() As WhereParameter
            Get
                If _ValBase_vimp_W Is Nothing Then
                    _ValBase_vimp_W = TearOff.ValBase_vimp
                End If
                Return _ValBase_vimp_W
            End Get
        End Property

        Public ReadOnly Property PorcImposto_vimp() As WhereParameter
            Get
                If _PorcImposto_vimp_W Is Nothing Then
                    _PorcImposto_vimp_W = TearOff.PorcImposto_vimp
                End If
                Return _PorcImposto_vimp_W
            End Get
        End Property

        Public ReadOnly Property ValImposto_vimp() As WhereParameter
            Get
                If _ValImposto_vimp_W Is Nothing Then
                    _ValImposto_vimp_W = TearOff.ValImposto_vimp
                End If
                Return _ValImposto_vimp_W
            End Get
        End Property

        Public ReadOnly Property HistLanc_vimp() As WhereParameter
            Get
                If _HistLanc_vimp_W Is Nothing Then
                    _HistLanc_vimp_W = TearOff.HistLanc_vimp
                End If
                Return _HistLanc_vimp_W
            End Get
        End Property


        ''' <summary>
        ''' Cache of the parameters already registered through the column properties. All entries
        ''' are cleared together in WhereClauseReset.
        ''' </summary>
        Private _Empresa_vimp_W As WhereParameter = Nothing
        Private _Obra_vimp_W As WhereParameter = Nothing
        Private _NumVend_vimp_W As WhereParameter = Nothing
        Private _CodDescCon_vimp_W As WhereParameter = Nothing
        Private _CAP_vimp_W As WhereParameter = Nothing
        Private _ValBase_vimp_W As WhereParameter = Nothing
        Private _PorcImposto_vimp_W As WhereParameter = Nothing
        Private _ValImposto_vimp_W As WhereParameter = Nothing
        Private _HistLanc_vimp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clearing only these caches would leave the old conditions in the Query. Flushing only
        ''' the Query would leave the caches pointing at parameters that are no longer registered,
        ''' so the next property read would not register them again. Both steps are therefore done
        ''' together.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Empresa_vimp_W = Nothing
        _Obra_vimp_W = Nothing
        _NumVend_vimp_W = Nothing
        _CodDescCon_vimp_W = Nothing
        _CAP_vimp_W = Nothing
        _ValBase_vimp_W = Nothing
        _PorcImposto_vimp_W = Nothing
        _ValImposto_vimp_W = Nothing
        _HistLanc_vimp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
        ''' <summary>
        ''' Read by the tear-off through its clause reference to reach the entity's Query and
        ''' QuerySource.
        ''' </summary>
        Private _entity As BusinessEntity
		
        ''' <summary>
        ''' Each property builds a new WhereParameter from the column name, a new Parameter from the
        ''' factory and the Equal operand. It registers the parameter under the entity's QuerySource
        ''' and returns it, with no caching or duplicate check.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Empresa_vimp() As WhereParameter
                Get
                    ' For example, reading this twice registers two Empresa_vimp conditions. The
                    ' cached path in WhereClause registers only one.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vimp, Parameters.Empresa_vimp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_vimp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_vimp, Parameters.Obra_vimp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_vimp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_vimp, Parameters.NumVend_vimp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDescCon_vimp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDescCon_vimp, Parameters.CodDescCon_vimp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CAP_vimp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CAP_vimp, Parameters.CAP_vimp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBase_vimp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBase_vimp, Parameters.ValBase_vimp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcImposto_vimp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcImposto_vimp, Parameters.PorcImposto_vimp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValImposto_vimp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValImposto_vimp, Parameters.ValImposto_vimp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLanc_vimp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.HistLanc_vimp, Parameters.HistLanc_vimp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first access and bound to this instance, so its
    ''' conditions go to this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property
#End Region	

#Region " Aggregate Clause "
    ''' <summary>
    ''' Mirrors WhereClause for aggregates. Column properties cache the first AggregateParameter,
    ''' while tear-off reads add a new one each time through AddAggregateParameter.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Cached like the where tear-off, and its column properties likewise create and register a
        ''' new parameter on every read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter
		
        ''' <summary>
        ''' The first read registers an aggregate on Empresa_vimp. Later reads return the same
        ''' object until AggregateClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Empresa_vimp() As AggregateParameter
            Get
                If _Empresa_vimp_W Is Nothing Then
                    _Empresa_vimp_W = TearOff.Empresa_vimp
                End If
                Return _Empresa_vimp_W
            End Get
        End Property

        Public ReadOnly Property Obra_vimp() As AggregateParameter
            Get
                If _Obra_vimp_W Is Nothing Then
                    _Obra_vimp_W = TearOff.Obra_vimp
                End If
                Return _Obra_vimp_W
            End Get
        End Property

        Public ReadOnly Property NumVend_vimp() As AggregateParameter
            Get
                If _NumVend_vimp_W Is Nothing Then
                    _NumVend_vimp_W = TearOff.NumVend_vimp
                End If
                Return _NumVend_vimp_W
            End Get
        End Property

        Public ReadOnly Property CodDescCon_vimp() As AggregateParameter
            Get
                If _CodDescCon_vimp_W Is Nothing Then
                    _CodDescCon_vimp_W = TearOff.CodDescCon_vimp
                End If
                Return _CodDescCon_vimp_W
            End Get
        End Property

        Public ReadOnly Property CAP_vimp() As AggregateParameter
            Get
                If _CAP_vimp_W Is Nothing Then
                    _CAP_vimp_W = TearOff.CAP_vimp
                End If
                Return _CAP_vimp_W
            End Get
        End Property

        Public ReadOnly Property ValBase_vimp() As AggregateParameter
            Get
                If _ValBase_vimp_W Is Nothing Then
                    _ValBase_vimp_W = TearOff.ValBase_vimp
                End If
                Return _ValBase_vimp_W
            End Get
        End Property

        Public ReadOnly Property PorcImposto_vimp() As AggregateParameter
            Get
                If _PorcImposto_vimp_W Is Nothing Then
                    _PorcImposto_vimp_W = TearOff.PorcImposto_vimp
                End If
                Return _PorcImposto_vimp_W
            End Get
        End Property

        Public ReadOnly Property ValImposto_vimp() As AggregateParameter
            Get
                If _ValImposto_vimp_W Is Nothing Then
                    _ValImposto_vimp_W = TearOff.ValImposto_vimp
                End If
                Return _ValImposto_vimp_W
            End Get
        End Property

        Public ReadOnly Property HistLanc_vimp() As AggregateParameter
            Get
                If _HistLanc_vimp_W Is Nothing Then
                    _HistLanc_vimp_W = TearOff.HistLanc_vimp
                End If
                Return _HistLanc_vimp_W
            End Get
        End Property


        ''' <summary>
        ''' Cache of the aggregate parameters already registered. It is cleared in
        ''' AggregateClauseReset.
        ''' </summary>
        Private _Empresa_vimp_W As AggregateParameter = Nothing
        Private _Obra_vimp_W As AggregateParameter = Nothing
        Private _NumVend_vimp_W As AggregateParameter = Nothing
        Private _CodDescCon_vimp_W As AggregateParameter = Nothing
        Private _CAP_vimp_W As AggregateParameter = Nothing
        Private _ValBase_vimp_W As AggregateParameter = Nothing
        Private _PorcImposto_vimp_W As AggregateParameter = Nothing
        Private _ValImposto_vimp_W As AggregateParameter = Nothing
        Private _HistLanc_vimp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Resets the caches and flushes the Query's aggregate parameters together, for the same
        ''' reason as WhereClauseReset: either step alone leaves the caches and the Query out of
        ''' step.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Empresa_vimp_W = Nothing
        _Obra_vimp_W = Nothing
        _NumVend_vimp_W = Nothing
        _CodDescCon_vimp_W = Nothing
        _CAP_vimp_W = Nothing
        _ValBase_vimp_W = Nothing
        _PorcImposto_vimp_W = Nothing
        _ValImposto_vimp_W = Nothing
        _HistLanc_vimp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        Private _entity As BusinessEntity
		
        ''' <summary>
        ''' Builds each AggregateParameter from a column name and a new Parameter. Unlike the where
        ''' tear-off, it passes no operand and no QuerySource when registering.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter
		
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Empresa_vimp() As AggregateParameter
                Get
                    ' Each read adds one more aggregate on Empresa_vimp to the Query.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vimp, Parameters.Empresa_vimp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_vimp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_vimp, Parameters.Obra_vimp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_vimp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_vimp, Parameters.NumVend_vimp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDescCon_vimp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDescCon_vimp, Parameters.CodDescCon_vimp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CAP_vimp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CAP_vimp, Parameters.CAP_vimp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBase_vimp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBase_vimp, Parameters.ValBase_vimp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcImposto_vimp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcImposto_vimp, Parameters.PorcImposto_vimp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValImposto_vimp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValImposto_vimp, Parameters.ValImposto_vimp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLanc_vimp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistLanc_vimp, Parameters.HistLanc_vimp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
    End Class

    ''' <summary>
    ''' One AggregateClause per entity, created on first access.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
#End Region	

#Region " Join Clause "
    ''' <summary>
    ''' Wraps one JoinParameter taken from JoinsProxy. JoinsProxy builds a new wrapper on every
    ''' lookup, so the per-column caches below last only as long as one wrapper. The tear-off still
    ''' finds existing conditions by column name in the JoinParameter.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first use and bound to the same JoinParameter as this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Adds a column of the joined table to the result by delegating to the JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)	
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's conditions and this wrapper's caches together, so a later
        ''' column read creates and adds a new condition instead of returning one that was removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_vimp_J = Nothing
            Me._Obra_vimp_J = Nothing
            Me._NumVend_vimp_J = Nothing
            Me._CodDescCon_vimp_J = Nothing
            Me._CAP_vimp_J = Nothing
            Me._ValBase_vimp_J = Nothing
            Me._PorcImposto_vimp_J = Nothing
            Me._ValImposto_vimp_J = Nothing
            Me._HistLanc_vimp_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or adds a condition keyed by its left operand text. If a condition already exists
        ''' under that text, it is returned unchanged and the Operand argument is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause,
                                         ByVal ColumnParameter As Parameter,
                                         Optional ByVal Operand As WhereParameter.Operand =
                                                    WhereParameter.Operand.Equal) As JoinCondition

            Dim LeftOperand As String

            ' Without a source clause, the left operand is the parameter name with every "@"
            ' removed. For example, Parameters.NumVend_vimp gives "NumVend_vimp".
            If FromJoinClause Is Nothing Then
                LeftOperand = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose JoinedAlias is "V2", the same parameter gives
                ' "[V2].[NumVend_vimp]", which is a different key from the unqualified name.
                LeftOperand = "["+ FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "")+ "]"
            End If

            If (_joinparameter.JoinConditions.ContainsKey(LeftOperand)) Then
                AddJoinCondition = _joinparameter.JoinConditions.Item(LeftOperand)
            Else
                ' The new condition has an empty third argument and false, Nothing, Nothing as its
                ' last three arguments. It is both stored in the JoinParameter and returned
                ' through the function name.
                AddJoinCondition = New JoinCondition(LeftOperand, ColumnParameter, "", Operand,
                                                    false, Nothing, Nothing)
                _joinparameter.AddJoinCondition(AddJoinCondition)
            End If
        End Function

        ''' <summary>
        ''' The first read takes the condition from the tear-off, which reuses one already stored
        ''' under Empresa_vimp. Later reads on this wrapper return the cached object.
        ''' </summary>
        Public ReadOnly Property Empresa_vimp() As JoinCondition
            Get
                If _Empresa_vimp_J Is Nothing Then
                    _Empresa_vimp_J = TearOff.Empresa_vimp
                End If
                Return _Empresa_vimp_J
            End Get
        End Property

        Public ReadOnly Property Obra_vimp() As JoinCondition
            Get
                If _Obra_vimp_J Is Nothing Then
                    _Obra_vimp_J = TearOff.Obra_vimp
                End If
                Return _Obra_vimp_J
            End Get
        End Property

        Public ReadOnly Property NumVend_vimp() As JoinCondition
            Get
                If _NumVend_vimp_J Is Nothing Then
                    _NumVend_vimp_J = TearOff.NumVend_vimp
                End If
                Return _NumVend_vimp_J
            End Get
        End Property

        Public ReadOnly Property CodDescCon_vimp() As JoinCondition
            Get
                If _CodDescCon_vimp_J Is Nothing Then
                    _CodDescCon_vimp_J = TearOff.CodDescCon_vimp
                End If
                Return _CodDescCon_vimp_J
            End Get
        End Property

        Public ReadOnly Property CAP_vimp() As JoinCondition
            Get
                If _CAP_vimp_J Is Nothing Then
                    _CAP_vimp_J = TearOff.CAP_vimp
                End If
                Return _CAP_vimp_J
            End Get
        End Property

        Public ReadOnly Property ValBase_vimp() As JoinCondition
            Get
                If _ValBase_vimp_J Is Nothing Then
                    _ValBase_vimp_J = TearOff.ValBase_vimp
                End If
                Return _ValBase_vimp_J
            End Get
        End Property

        Public ReadOnly Property PorcImposto_vimp() As JoinCondition
            Get
                If _PorcImposto_vimp_J Is Nothing Then
                    _PorcImposto_vimp_J = TearOff.PorcImposto_vimp
                End If
                Return _PorcImposto_vimp_J
            End Get
        End Property

        Public ReadOnly Property ValImposto_vimp() As JoinCondition
            Get
                If _ValImposto_vimp_J Is Nothing Then
                    _ValImposto_vimp_J = TearOff.ValImposto_vimp
                End If
                Return _ValImposto_vimp_J
            End Get
        End Property

        Public ReadOnly Property HistLanc_vimp() As JoinCondition
            Get
                If _HistLanc_vimp_J Is Nothing Then
                    _HistLanc_vimp_J = TearOff.HistLanc_vimp
                End If
                Return _HistLanc_vimp_J
            End Get
        End Property

        ''' <summary>
        ''' Per-wrapper cache of join conditions. It is cleared only by ClearJoinConditions.
        ''' </summary>
        Private _Empresa_vimp_J As JoinCondition = Nothing
        Private _Obra_vimp_J As JoinCondition = Nothing
        Private _NumVend_vimp_J As JoinCondition = Nothing
        Private _CodDescCon_vimp_J As JoinCondition = Nothing
        Private _CAP_vimp_J As JoinCondition = Nothing
        Private _ValBase_vimp_J As JoinCondition = Nothing
        Private _PorcImposto_vimp_J As JoinCondition = Nothing
        Private _ValImposto_vimp_J As JoinCondition = Nothing
        Private _HistLanc_vimp_J As JoinCondition = Nothing

        ''' <summary>
        ''' Holds only the JoinParameter and no entity, so the table name is passed to each
        ''' JoinCondition as the literal "VendaImposto" rather than through QuerySource.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_vimp() As JoinCondition
                Get
                    ' Looks the condition up by column name first, so repeated reads, even through
                    ' a fresh JoinClause, return the stored condition instead of adding a
                    ' duplicate.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_vimp) Then
                        Return Me._clause.JoinConditions.Item(ColumnNames.Empresa_vimp)
                    End If
                    ' A new condition uses the plain column name as its left operand and Equal as
                    ' its operand, and is added to the JoinParameter before it is returned.
                    Dim whereCondition As JoinCondition = New JoinCondition(ColumnNames.Empresa_vimp, Parameters.Empresa_vimp, "", WhereParameter.Operand.Equal, false, Nothing, "VendaImposto")
                    Me._clause.AddJoinCondition(whereCondition)
                    Return whereCondition
                End Get
            End Property

            Public ReadOnly Property Obra_vimp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_vimp) Then
                        Return Me._clause.JoinConditions.Item(ColumnNames.Obra_vimp)
                    End If
                    Dim whereCondition As JoinCondition = New JoinCondition(ColumnNames.Obra_vimp, Parameters.Obra_vimp, "", WhereParameter.Operand.Equal, false, Nothing, "VendaImposto")
                    Me._clause.AddJoinCondition(whereCondition)
                    Return whereCondition
                End Get
            End Property

            Public ReadOnly Property NumVend_vimp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVend_vimp) Then
                        Return Me._clause.JoinConditions.Item(ColumnNames.NumVend_vimp)
                    End If
                    Dim whereCondition As JoinCondition = New JoinCondition(ColumnNames.NumVend_vimp, Parameters.NumVend_vimp, "", WhereParameter.Operand.Equal, false, Nothing, "VendaImposto")
                    Me._clause.AddJoinCondition(whereCondition)
                    Return whereCondition
                End Get
            End Property

            Public ReadOnly Property CodDescCon_vimp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodDescCon_vimp) Then
                        Return Me._clause.JoinConditions.Item(ColumnNames.CodDescCon_vimp)
                    End If
                    Dim whereCondition As JoinCondition = New JoinCondition(ColumnNames.CodDescCon_vimp, Parameters.CodDescCon_vimp, "", WhereParameter.Operand.Equal, false, Nothing, "VendaImposto")
                    Me._clause.AddJoinCondition(whereCondition)
                    Return whereCondition
                End Get
            End Property

            Public ReadOnly Property CAP_vimp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CAP_vimp) Then
                        Return Me._clause.JoinConditions.Item(ColumnNames.CAP_vimp)
                    End If
                    Dim whereCondition As JoinCondition = New JoinCondition(ColumnNames.CAP_vimp, Parameters.CAP_vimp, "", WhereParameter.Operand.Equal, false, Nothing, "VendaImposto")
                    Me._clause.AddJoinCondition(whereCondition)
                    Return whereCondition
                End Get
            End Property

            Public ReadOnly Property ValBase_vimp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValBase_vimp) Then
                        Return Me._clause.JoinConditions.Item(ColumnNames.ValBase_vimp)
                    End If
                    Dim whereCondition As JoinCondition = New JoinCondition(ColumnNames.ValBase_vimp, Parameters.ValBase_vimp, "", WhereParameter.Operand.Equal, false, Nothing, "VendaImposto")
                    Me._clause.AddJoinCondition(whereCondition)
                    Return whereCondition
                End Get
            End Property

            Public ReadOnly Property PorcImposto_vimp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcImposto_vimp) Then
                        Return Me._clause.JoinConditions.Item(ColumnNames.PorcImposto_vimp)
                    End If
                    Dim whereCondition As JoinCondition = New JoinCondition(ColumnNames.PorcImposto_vimp, Parameters.PorcImposto_vimp, "", WhereParameter.Operand.Equal, false, Nothing, "VendaImposto")
                    Me._clause.AddJoinCondition(whereCondition)
                    Return whereCondition
                End Get
            End Property

            Public ReadOnly Property ValImposto_vimp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValImposto_vimp) Then
                        Return Me._clause.JoinConditions.Item(ColumnNames.ValImposto_vimp)
                    End If
                    Dim whereCondition As JoinCondition = New JoinCondition(ColumnNames.ValImposto_vimp, Parameters.ValImposto_vimp, "", WhereParameter.Operand.Equal, false, Nothing, "VendaImposto")
                    Me._clause.AddJoinCondition(whereCondition)
                    Return whereCondition
                End Get
            End Property

            Public ReadOnly Property HistLanc_vimp() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.HistLanc_vimp) Then
                        Return Me._clause.JoinConditions.Item(ColumnNames.HistLanc_vimp)
                    End If
                    Dim whereCondition As JoinCondition = New JoinCondition(ColumnNames.HistLanc_vimp, Parameters.HistLanc_vimp, "", WhereParameter.Operand.Equal, false, Nothing, "VendaImposto")
                    Me._clause.AddJoinCondition(whereCondition)
                    Return whereCondition
                End Get
            End Property


            Private _clause as JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Joins collection of the entity. Item returns Nothing for an unknown alias, so callers must
    ''' check before using the clause.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    ' Each lookup wraps the stored JoinParameter in a new JoinClause. Per-column
                    ' caches are not shared between two lookups of the same alias.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
	
	''' <summary>
	''' Created once and handed to Query.SetJoins on first access. Later reads return the same
	''' proxy, so joins added through it go to the collection the Query was given.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				Query.SetJoins(_joins)
				
			End If

			Return _joins
		End Get
	End Property

	''' <summary>
	''' Stays Nothing until the first read of Joins.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
#End region	

    ''' <summary>
    ''' One Field slot per column, named as in ColumnNames. The typed properties pass these slots to
    ''' GetField.
    ''' </summary>
    Private Class MyFields
        
        Public Property Empresa_vimp As UAUADODB.Field
        Public Property Obra_vimp As UAUADODB.Field
        Public Property NumVend_vimp As UAUADODB.Field
        Public Property CodDescCon_vimp As UAUADODB.Field
        Public Property CAP_vimp As UAUADODB.Field
        Public Property ValBase_vimp As UAUADODB.Field
        Public Property PorcImposto_vimp As UAUADODB.Field
        Public Property ValImposto_vimp As UAUADODB.Field
        Public Property HistLanc_vimp As UAUADODB.Field

    End Class

#Region "Parameters"
    ''' <summary>
    ''' Each Shared property calls CriaADODBAParameter on every read. The name is always "@" plus
    ''' the column name, which GetInsertCommand and AddJoinCondition rely on when they strip "@" to
    ''' get the column.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters
        
        Public Shared ReadOnly Property Empresa_vimp As Parameter
            Get
                ' Integer-typed parameters pass 0 as the size argument, while the VarChar ones
                ' pass their lengths.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vimp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_vimp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_vimp", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumVend_vimp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVend_vimp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodDescCon_vimp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodDescCon_vimp", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CAP_vimp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CAP_vimp", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property ValBase_vimp As Parameter
            Get
                ' The Double columns use the overload that takes UAUADODB.DataTypeEnum and two
                ' numeric arguments, rather than SqlDbType.
                Return UAUADODBUtil.CriaADODBAParameter("@ValBase_vimp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcImposto_vimp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcImposto_vimp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValImposto_vimp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValImposto_vimp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property HistLanc_vimp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@HistLanc_vimp", SqlDbType.VarChar, 500)
            End Get
        End Property


    End Class
#End Region	

    ''' <summary>
    ''' Builds the INSERT text from the parameter names. Values are not assigned here; the command
    ''' goes back to the base class that asked for it.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command

        Dim msSQLCampos As StringBuilder = New StringBuilder()
        Dim msSQLParametros As StringBuilder = New StringBuilder()

        cmd = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' For each parameter it appends "[name]," with "@" removed and one "?," placeholder. The
        ' nth placeholder therefore belongs to the nth parameter.
        For Each parameter As UAUADODB.Parameter In cmd.Parameters
            msSQLCampos.Append("[")
            msSQLCampos.Append(parameter.Name.Replace("@", ""))
            msSQLCampos.Append("],")

            msSQLParametros.Append("?,")

        Next
        ' ToString(0, Length - 1) drops the trailing comma. With the nine parameters this gives
        ' "INSERT INTO [VendaImposto] ([Empresa_vimp],...,[HistLanc_vimp]) VALUES
        ' (?,?,?,?,?,?,?,?,?)". With no parameters, the length -1 would throw.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, msSQLCampos.ToString(0, msSQLCampos.Length - 1), msSQLParametros.ToString(0, msSQLParametros.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Appends the same nine parameters as the insert and lets the base GetSQLUpdate build the text
    ''' from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command



        cmd = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Uses only the four key parameters. It builds declarations plus DELETE with
    ''' GetWherePrimaryKey, the same shape as LoadByPrimaryKey but using the Command overload of
    ''' CriaDeclaracaoParametros.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command
        Dim sSql As StringBuilder = New StringBuilder()


        cmd = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Empresa_vimp)
        cmd.Parameters.Append(Parameters.Obra_vimp)
        cmd.Parameters.Append(Parameters.NumVend_vimp)
        cmd.Parameters.Append(Parameters.CodDescCon_vimp)

        ' The declarations are assigned first and the DELETE is appended with +=, so the key text
        ' follows them in the same batch.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The order of appends sets the column order and placeholder positions in GetInsertCommand,
    ''' and the collection given to GetSQLUpdate. Both commands share this routine, so they see the
    ''' same nine columns in the same order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
    
        cmd.Parameters.Append(Parameters.Empresa_vimp)
        cmd.Parameters.Append(Parameters.Obra_vimp)
        cmd.Parameters.Append(Parameters.NumVend_vimp)
        cmd.Parameters.Append(Parameters.CodDescCon_vimp)
        cmd.Parameters.Append(Parameters.CAP_vimp)
        cmd.Parameters.Append(Parameters.ValBase_vimp)
        cmd.Parameters.Append(Parameters.PorcImposto_vimp)
        cmd.Parameters.Append(Parameters.ValImposto_vimp)
        cmd.Parameters.Append(Parameters.HistLanc_vimp)

    End Sub

    ''' <summary>
    ''' Lists the four key columns in alphabetical order. This differs from the column order used in
    ''' CreateParameters and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim keys() As String = {ColumnNames.CodDescCon_vimp, ColumnNames.Empresa_vimp, ColumnNames.NumVend_vimp, ColumnNames.Obra_vimp}
        Return keys
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward Index times, so the
    ''' cost grows with Index. With RowCount = 3, Index = 2 ends on the third row. Index = 5 steps 2
    ''' times and ends on the last row. Index &lt;= 0 stays on the first row. With no rows, Index 0
    ''' takes the first branch, the loop runs from 0 to -2 with no steps, and only Rewind happens.
    ''' </summary>
    Public Sub Item(ByVal Index as Int32)

        Dim I as Int32

        ' RowCount is read on each call, so rows added or removed since the last call change which
        ' branch a given Index takes.
        If Index >= Me.RowCount Then

            Me.Rewind()
            For I=0 To Me.RowCount-2 
                Me.MoveNext()
            Next

        ElseIf Index <= 0 Then

            Me.Rewind()

        Else

            ' Rewinding first makes Index an absolute position rather than an offset from wherever
            ' the cursor already was.
            Me.Rewind()
            For I=0 To Index-1
                Me.MoveNext()
            Next
        End If
    End Sub

#Region "Crud Methods"

    ''' <summary>
    ''' Runs the NOT NULL check. The bare Throw rethrows the original exception with its stack
    ''' trace, so callers see exactly what ValidaDadosNotNull raised.
    ''' </summary>
    Private Sub ValidaDados(objVendaImpostoInfo As VendaImpostoInfo)
        Try

            ValidaDadosNotNull(objVendaImpostoInfo)

        Catch ex As Exception

            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodDescCon_vimp As String, ByVal Empresa_vimp As Int16, ByVal NumVend_vimp As Int32, ByVal Obra_vimp As String)

    End Sub

    ''' <summary>
    ''' Checks three string properties of the info for Nothing. Empty strings pass, and the numeric
    ''' columns and HistLanc_vimp are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objVendaImpostoInfo As VendaImpostoInfo)

        ' Collects the names of every missing field so that one exception reports all of them.
        Dim ListaCamposNotNull As String = ""
        Try

            
            If objVendaImpostoInfo.Obra_vimp Is Nothing Then
                ListaCamposNotNull = ListaCamposNotNull + "Obra_vimp,"
            End If            
            If objVendaImpostoInfo.CodDescCon_vimp Is Nothing Then
                ListaCamposNotNull = ListaCamposNotNull + "CodDescCon_vimp,"
            End If            
            If objVendaImpostoInfo.CAP_vimp Is Nothing Then
                ListaCamposNotNull = ListaCamposNotNull + "CAP_vimp,"
            End If
            ' If Obra_vimp and CAP_vimp are both Nothing, the list is "Obra_vimp,CAP_vimp," with
            ' the trailing comma kept. It is passed as the second argument of
            ' ExceptionValoresInvalidos.
            If Not ListaCamposNotNull = "" Then
                Throw New ExceptionValoresInvalidos("", ListaCamposNotNull)
            End If

        Catch ex As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Upserts into the loaded rows only. Validation runs first, so bad input leaves the recordset
    ''' unchanged. When rows are loaded, FindByPrimaryKey positions on a matching row, which is then
    ''' overwritten in place; otherwise a new row is appended.
    ''' </summary>
    Public Overloads Sub AddNew(objVendaImpostoInfo As VendaImpostoInfo)

        Try

            ValidaDados(objVendaImpostoInfo)

            ' RowCount is converted to Boolean, so any nonzero count takes this branch. With zero
            ' rows there is nothing to search, and a new row is always added.
            If Me.RowCount Then
                Me.FindByPrimaryKey(objVendaImpostoInfo)

                ' EOF after the search means no row matched the four key values, so a new row is
                ' created. Otherwise the found row stays current and receives the values.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            
            ' The eight assignments are unconditional, so whatever the info returns for those
            ' properties is written even if it was never set.
            Me.Empresa_vimp = objVendaImpostoInfo.Empresa_vimp            
            Me.Obra_vimp = objVendaImpostoInfo.Obra_vimp            
            Me.NumVend_vimp = objVendaImpostoInfo.NumVend_vimp            
            Me.CodDescCon_vimp = objVendaImpostoInfo.CodDescCon_vimp            
            Me.CAP_vimp = objVendaImpostoInfo.CAP_vimp            
            Me.ValBase_vimp = objVendaImpostoInfo.ValBase_vimp            
            Me.PorcImposto_vimp = objVendaImpostoInfo.PorcImposto_vimp            
            Me.ValImposto_vimp = objVendaImpostoInfo.ValImposto_vimp            
            ' HistLanc_vimp keeps its NULL state from the info. For example, a NULL there clears
            ' the row's value instead of copying a default.
            If objVendaImpostoInfo.IsColumnNull(objVendaImpostoInfo.ColumnNames.HistLanc_vimp) Then
                Me.SetColumnNull(objVendaImpostoInfo.ColumnNames.HistLanc_vimp)
            Else
                Me.HistLanc_vimp = objVendaImpostoInfo.HistLanc_vimp
            End If        
        Catch ex As Exception

            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates the info and then delegates to the base Insert. This method does not itself touch
    ''' the loaded rows, unlike AddNew.
    ''' </summary>
    Public Sub Insert(objVendaImpostoInfo As VendaImpostoInfo)

        Try

            ValidaDados(objVendaImpostoInfo)

            MyBase.Insert(CType(objVendaImpostoInfo, Talledex.UAU.DAL.Info))

        Catch ex As Exception

            Throw
        End Try

    End Sub	

    ''' <summary>
    ''' Same validation as Insert, followed by the base Alter on the info cast to the DAL Info type.
    ''' </summary>
    Public Sub Alter(objVendaImpostoInfo As VendaImpostoInfo)

        Try

            ValidaDados(objVendaImpostoInfo)

            MyBase.Alter(CType(objVendaImpostoInfo, Talledex.UAU.DAL.Info))

        Catch ex As Exception

            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info holding only the four key values and hands it to the info overload, which
    ''' performs the database and in-memory deletion.
    ''' </summary>
    Public Sub Delete(ByVal CodDescCon_vimp As String, ByVal Empresa_vimp As Int16, ByVal NumVend_vimp As Int32, ByVal Obra_vimp As String)

        Try
            ValidaDELETE(CodDescCon_vimp, Empresa_vimp, NumVend_vimp, Obra_vimp)

            Dim objVendaImpostoInfo As VendaImpostoInfo = New VendaImpostoInfo()
            
            objVendaImpostoInfo.Empresa_vimp = Empresa_vimp            
            objVendaImpostoInfo.Obra_vimp = Obra_vimp            
            objVendaImpostoInfo.NumVend_vimp = NumVend_vimp            
            objVendaImpostoInfo.CodDescCon_vimp = CodDescCon_vimp

            Me.Delete(objVendaImpostoInfo)


        Catch ex As Exception

            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class first. If that throws, the loaded rows are left as they were.
    ''' Only after it returns is the matching loaded row removed, with position and filter saved and
    ''' restored around the search.
    ''' </summary>
    Public Sub Delete(objVendaImpostoInfo As VendaImpostoInfo)

        Dim Temporario As New VendaImposto()
        Try

            ValidaDELETE(objVendaImpostoInfo.CodDescCon_vimp, objVendaImpostoInfo.Empresa_vimp, objVendaImpostoInfo.NumVend_vimp, objVendaImpostoInfo.Obra_vimp)

            MyBase.Delete(CType(objVendaImpostoInfo, Talledex.UAU.DAL.Info))

            ' Nonzero RowCount means rows are loaded. With none, only the base delete happens.
            If Me.RowCount Then
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh info holding only the key values is what FindByPrimaryKey searches with.
                Dim PK As VendaImpostoInfo = New VendaImpostoInfo()
                
                PK.Empresa_vimp = objVendaImpostoInfo.Empresa_vimp
                
                PK.Obra_vimp = objVendaImpostoInfo.Obra_vimp
                
                PK.NumVend_vimp = objVendaImpostoInfo.NumVend_vimp
                
                PK.CodDescCon_vimp = objVendaImpostoInfo.CodDescCon_vimp
                Me.FindByPrimaryKey(PK)
                ' When no loaded row matches, the in-memory set is left untouched and only the
                ' position and filter are restored.
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits both the delete and the accept to the row that
                    ' FindByPrimaryKey positioned on.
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
    ''' Copies the current row into a new info. If the cursor is at BOF or EOF, the info is returned
    ''' without any value assigned.
    ''' </summary>
    Public Function GetInfoData() As VendaImpostoInfo

        Dim pVendaImpostoInfo As New VendaImpostoInfo()


        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            
            pVendaImpostoInfo.Empresa_vimp = Me.Empresa_vimp

            pVendaImpostoInfo.Obra_vimp = Me.Obra_vimp

            pVendaImpostoInfo.NumVend_vimp = Me.NumVend_vimp

            pVendaImpostoInfo.CodDescCon_vimp = Me.CodDescCon_vimp

            pVendaImpostoInfo.CAP_vimp = Me.CAP_vimp

            pVendaImpostoInfo.ValBase_vimp = Me.ValBase_vimp

            pVendaImpostoInfo.PorcImposto_vimp = Me.PorcImposto_vimp

            pVendaImpostoInfo.ValImposto_vimp = Me.ValImposto_vimp

            ' Only HistLanc_vimp is checked for NULL before copying. The other columns are read
            ' through the typed getters without a null check.
            If Not Me.IsColumnNull(ColumnNames.HistLanc_vimp) Then
                pVendaImpostoInfo.HistLanc_vimp = Me.HistLanc_vimp
            End If
        End If

        Return pVendaImpostoInfo

    End Function

#End Region

End Class
