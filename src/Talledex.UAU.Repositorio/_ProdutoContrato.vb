' Maps the ProdutoContrato table onto an SqlClientEntity. Typed and string-form column properties
' read and write the current row through the base class, and nested classes supply column-name
' strings, ADO parameter factories, and builders for WHERE, aggregate and join conditions. Rows
' are loaded by LoadAll or LoadByPrimaryKey, which pass SQL and a ListDictionary of parameters to
' LoadFromSql. Inserts, updates and deletes are built as ADO Command objects whose parameters come
' from the Parameters class in a fixed order. The clause builders register their parameters on the
' shared MyBase.Query, and their per-column caches must be cleared by the matching Reset or Clear
' routine before later reads register fresh conditions.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Dal
Imports Talledex.UAU.Dal.DynamicQuery
Imports UAUADODB


''' <summary>
''' Declared MustInherit, so it is used through a derived type. Every column property works on
''' whichever row the base class currently points at. The Where and Aggregate builders reach that
''' state through the entity passed to their constructors, while JoinClause works only on the
''' JoinParameter it wraps.
''' </summary>
Public MustInherit Class _ProdutoContrato
    Inherits SqlClientEntity

    ''' <summary>
    ''' One MyFields instance is created with each entity. Its eleven slots start as Nothing and
    ''' change only when something assigns through its setters.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
        ' commands, and the Where tear-offs, which pass it when registering conditions. The join
        ' tear-offs pass the literal "ProdutoContrato" instead, so a table rename has to change
        ' both places.
        Me.QuerySource = "ProdutoContrato"
    End Sub

    ''' <summary>
    ''' Only forwards to the base AddNew. The overload that takes a ProdutoContratoInfo, in the
    ''' custom region, decides between appending a row and reusing a matched row before it fills any
    ''' columns.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Builds "SELECT * FROM ProdutoContrato" from QuerySource, with no brackets around the name.
    ''' It passes Nothing as the parameter list because the statement has no placeholders, and the
    ''' Boolean comes straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim paramList As ListDictionary = Nothing


        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList)
    End Function


    ''' <summary>
    ''' Loads the row identified by the four key columns, the same four that GetPrimaryKeyFields
    ''' lists and in the same order. Each argument is paired with a parameter from the Parameters
    ''' class, which fixes the key types: SmallInt for Empresa_prdc, Int for NumContrato_prdc and
    ''' NumProd_prdc, and VarChar of length 5 for Obra_prdc.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_prdc As Int16, ByVal NumContrato_prdc As Int32, ByVal NumProd_prdc As Int32, ByVal Obra_prdc As String) As Boolean

        Dim paramList As ListDictionary = New ListDictionary()
        Dim strSQL As String = String.Empty
        Dim strID As String = String.Empty
        ' ListDictionary keeps insertion order, so the four pairs are enumerated in the order
        ' added here: Empresa_prdc, NumContrato_prdc, NumProd_prdc, Obra_prdc.
        paramList.Add(_ProdutoContrato.Parameters.Empresa_prdc, Empresa_prdc)
        paramList.Add(_ProdutoContrato.Parameters.NumContrato_prdc, NumContrato_prdc)
        paramList.Add(_ProdutoContrato.Parameters.NumProd_prdc, NumProd_prdc)
        paramList.Add(_ProdutoContrato.Parameters.Obra_prdc, Obra_prdc)

        ' The SQL starts with whatever CriaDeclaracaoParametros returns for the four parameters,
        ' and the SELECT is appended after it, so that text comes before the SELECT in the same
        ' string.
        strSQL = DAL.UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        ' strID is still String.Empty here, so this line ends with "WHERE " and adds no condition.
        ' The key predicate is attached only at the return, after GetWherePrimaryKey has filled
        ' strID.
        strSQL = strSQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strID


        strID = GetWherePrimaryKey()

        ' The text sent is the parameter declaration, then "SELECT * FROM [ProdutoContrato] WHERE
        ' ", then the GetWherePrimaryKey text, with paramList carrying the four key values.
        Return MyBase.LoadFromSql(strSQL + strID, paramList)

    End Function

    ''' <summary>
    ''' Creates one ProdutoContratoColumnNames on first call and returns that same instance
    ''' afterwards. This gives COM and late-bound callers the column names that the
    ''' ComVisible(False) ColumnNames class hides from them.
    ''' </summary>
    Public Function ColumnNamesCOM() As ProdutoContratoColumnNames
        If _colNamesCOM Is Nothing Then
            _colNamesCOM = New ProdutoContratoColumnNames()
        End If
        Return _colNamesCOM
    End Function

    Private _colNamesCOM As ProdutoContratoColumnNames

#Region "ColumnNames"
    ''' <summary>
    ''' Compile-time column names, used as keys by the typed getters and setters, the null checks,
    ''' and the where, aggregate and join builders. Each constant equals its own identifier. The
    ''' same strings are repeated as literals in ProdutoContratoColumnNames, GetPrimaryKeyFields and
    ''' GetInfoData, so a renamed column must be changed in every one of those places.
    ''' </summary>
    <ComVisible(False)>
    Public class ColumnNames

        Public Const NumProd_prdc As String = "NumProd_prdc"
        Public Const Empresa_prdc As String = "Empresa_prdc"
        Public Const Obra_prdc As String = "Obra_prdc"
        Public Const NumContrato_prdc As String = "NumContrato_prdc"
        Public Const NumProdPlan_prdc As String = "NumProdPlan_prdc"
        Public Const Qtde_prdc As String = "Qtde_prdc"
        Public Const VlrUnit_prdc As String = "VlrUnit_prdc"
        Public Const Obs_prdc As String = "Obs_prdc"
        Public Const NumPlano_prdc As String = "NumPlano_prdc"
        Public Const NumRateio_prdc As String = "NumRateio_prdc"
        Public Const ContratoPPL_prdc As String = "ContratoPPL_prdc"

    End Class
#End Region

#Region "ColumnNames - Late Binding Support"
    ''' <summary>
    ''' Mirrors ColumnNames through instance properties that ComClass exposes to COM clients. The
    ''' values are literals, not references to the constants, so they do not follow a change made in
    ''' ColumnNames.
    ''' </summary>
    <ComClass()>
    Public Class ProdutoContratoColumnNames

        Public ReadOnly Property NumProd_prdc() As String
            Get
                Return "NumProd_prdc"
            End Get
        End Property
        Public ReadOnly Property Empresa_prdc() As String
            Get
                Return "Empresa_prdc"
            End Get
        End Property
        Public ReadOnly Property Obra_prdc() As String
            Get
                Return "Obra_prdc"
            End Get
        End Property
        Public ReadOnly Property NumContrato_prdc() As String
            Get
                Return "NumContrato_prdc"
            End Get
        End Property
        Public ReadOnly Property NumProdPlan_prdc() As String
            Get
                Return "NumProdPlan_prdc"
            End Get
        End Property
        Public ReadOnly Property Qtde_prdc() As String
            Get
                Return "Qtde_prdc"
            End Get
        End Property
        Public ReadOnly Property VlrUnit_prdc() As String
            Get
                Return "VlrUnit_prdc"
            End Get
        End Property
        Public ReadOnly Property Obs_prdc() As String
            Get
                Return "Obs_prdc"
            End Get
        End Property
        Public ReadOnly Property NumPlano_prdc() As String
            Get
                Return "NumPlano_prdc"
            End Get
        End Property
        Public ReadOnly Property NumRateio_prdc() As String
            Get
                Return "NumRateio_prdc"
            End Get
        End Property
        Public ReadOnly Property ContratoPPL_prdc() As String
            Get
                Return "ContratoPPL_prdc"
            End Get
        End Property
    End Class
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Factories for the ADO parameters, one per column, named with an @ prefix. The insert builder
    ''' and AddJoinCondition strip that prefix to recover the column name. Each property read calls
    ''' CriaADODBAParameter again rather than returning a stored instance.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property NumProd_prdc() As Parameter
            Get
                ' Integer and SmallInt columns pass size 0. Only the two VarChar columns and the
                ' two adDouble columns pass non-zero sizes.
                Return UAUADODBUtil.CriaADODBAParameter("@NumProd_prdc", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Empresa_prdc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_prdc", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_prdc() As Parameter
            Get
                ' Declared with length 5. Obra_prdc is a key column, so this parameter also
                ' appears in LoadByPrimaryKey, GetDeleteCommand and AddJoinCondition lookups.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_prdc", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumContrato_prdc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumContrato_prdc", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumProdPlan_prdc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProdPlan_prdc", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Qtde_prdc() As Parameter
            Get
                ' The two Double columns pass ADO's adDouble type with two extra arguments, 18 and
                ' 6. Every other column passes an SqlDbType member and a single size.
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_prdc", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property VlrUnit_prdc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlrUnit_prdc", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property Obs_prdc() As Parameter
            Get
                ' Declared VarChar of length 100. Obs_prdc is one of the three columns that AddNew
                ' and GetInfoData treat as possibly null.
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_prdc", SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property NumPlano_prdc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPlano_prdc", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumRateio_prdc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumRateio_prdc", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ContratoPPL_prdc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContratoPPL_prdc", SqlDbType.Int, 0)
            End Get
        End Property
    End Class
#End Region

#Region "ColumnProperties"
    ''' <summary>
    ''' Each typed property reads and writes the current row through the base accessor pair that
    ''' matches the column type: Integer for Int, Short for SmallInt, Double for the adDouble
    ''' columns and String for VarChar. They are Overridable, and the s_ setters assign through
    ''' them, so an override also sees writes made in string form. When a column is added, its
    ''' property type, accessor pair and Parameters entry must agree.
    ''' </summary>
    Public Overridable Property NumProd_prdc() As Int32
        Get
            Return MyBase.GetInteger(_ProdutoContrato.ColumnNames.NumProd_prdc)
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(_ProdutoContrato.ColumnNames.NumProd_prdc, Value)
        End Set
    End Property
    Public Overridable Property Empresa_prdc() As Int16
        Get
            Return MyBase.GetShort(_ProdutoContrato.ColumnNames.Empresa_prdc)
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(_ProdutoContrato.ColumnNames.Empresa_prdc, Value)
        End Set
    End Property
    Public Overridable Property Obra_prdc() As [String]
        Get
            Return MyBase.GetString(_ProdutoContrato.ColumnNames.Obra_prdc)
        End Get
        Set(ByVal Value As [String])
            MyBase.SetString(_ProdutoContrato.ColumnNames.Obra_prdc, Value)
        End Set
    End Property
    Public Overridable Property NumContrato_prdc() As Int32
        Get
            Return MyBase.GetInteger(_ProdutoContrato.ColumnNames.NumContrato_prdc)
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(_ProdutoContrato.ColumnNames.NumContrato_prdc, Value)
        End Set
    End Property
    Public Overridable Property NumProdPlan_prdc() As Int32
        Get
            Return MyBase.GetInteger(_ProdutoContrato.ColumnNames.NumProdPlan_prdc)
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(_ProdutoContrato.ColumnNames.NumProdPlan_prdc, Value)
        End Set
    End Property
    Public Overridable Property Qtde_prdc() As Double
        Get
            Return MyBase.GetDouble(_ProdutoContrato.ColumnNames.Qtde_prdc)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(_ProdutoContrato.ColumnNames.Qtde_prdc, Value)
        End Set
    End Property
    Public Overridable Property VlrUnit_prdc() As Double
        Get
            Return MyBase.GetDouble(_ProdutoContrato.ColumnNames.VlrUnit_prdc)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(_ProdutoContrato.ColumnNames.VlrUnit_prdc, Value)
        End Set
    End Property
    Public Overridable Property Obs_prdc() As [String]
        Get
            Return MyBase.GetString(_ProdutoContrato.ColumnNames.Obs_prdc)
        End Get
        Set(ByVal Value As [String])
            MyBase.SetString(_ProdutoContrato.ColumnNames.Obs_prdc, Value)
        End Set
    End Property
    Public Overridable Property NumPlano_prdc() As Int16
        Get
            Return MyBase.GetShort(_ProdutoContrato.ColumnNames.NumPlano_prdc)
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(_ProdutoContrato.ColumnNames.NumPlano_prdc, Value)
        End Set
    End Property
    Public Overridable Property NumRateio_prdc() As Int32
        Get
            Return MyBase.GetInteger(_ProdutoContrato.ColumnNames.NumRateio_prdc)
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(_ProdutoContrato.ColumnNames.NumRateio_prdc, Value)
        End Set
    End Property
    Public Overridable Property ContratoPPL_prdc() As Int32
        Get
            Return MyBase.GetInteger(_ProdutoContrato.ColumnNames.ContratoPPL_prdc)
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(_ProdutoContrato.ColumnNames.ContratoPPL_prdc, Value)
        End Set
    End Property
#End Region

#Region "ColumnProperties - String Convertion Support"
    ''' <summary>
    ''' String-form properties map SQL null to String.Empty in both directions. Reading a null
    ''' column gives "", and assigning "" calls SetColumnNull. Any other text is converted by the
    ''' base SetXAsString helper and stored through the typed property, so s_NumProd_prdc = "42"
    ''' ends with Me.NumProd_prdc receiving the converted value.
    ''' </summary>
    Public Overridable Property s_NumProd_prdc() As String
        Get
            If IsColumnNull(_ProdutoContrato.ColumnNames.NumProd_prdc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(_ProdutoContrato.ColumnNames.NumProd_prdc)
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also nulls the column. A string of spaces is not equal to String.Empty and goes down
            ' the conversion path instead.
            If String.Empty = value Then
                SetColumnNull(_ProdutoContrato.ColumnNames.NumProd_prdc)
            Else
                Me.NumProd_prdc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Empresa_prdc() As String
        Get
            If IsColumnNull(_ProdutoContrato.ColumnNames.Empresa_prdc) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(_ProdutoContrato.ColumnNames.Empresa_prdc)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull(_ProdutoContrato.ColumnNames.Empresa_prdc)
            Else
                Me.Empresa_prdc = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' For the VarChar columns the round trip cannot keep an empty string. Assigning "" to
    ''' s_Obra_prdc stores null, and reading back gives "" either way, so empty and null cannot be
    ''' told apart through these properties.
    ''' </summary>
    Public Overridable Property s_Obra_prdc() As String
        Get
            If IsColumnNull(_ProdutoContrato.ColumnNames.Obra_prdc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(_ProdutoContrato.ColumnNames.Obra_prdc)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull(_ProdutoContrato.ColumnNames.Obra_prdc)
            Else
                Me.Obra_prdc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumContrato_prdc() As String
        Get
            If IsColumnNull(_ProdutoContrato.ColumnNames.NumContrato_prdc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(_ProdutoContrato.ColumnNames.NumContrato_prdc)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull(_ProdutoContrato.ColumnNames.NumContrato_prdc)
            Else
                Me.NumContrato_prdc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumProdPlan_prdc() As String
        Get
            If IsColumnNull(_ProdutoContrato.ColumnNames.NumProdPlan_prdc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(_ProdutoContrato.ColumnNames.NumProdPlan_prdc)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull(_ProdutoContrato.ColumnNames.NumProdPlan_prdc)
            Else
                Me.NumProdPlan_prdc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text for the two Double columns goes through GetDoubleAsString and SetDoubleAsString, so the
    ''' text format read and written here is whatever those helpers use.
    ''' </summary>
    Public Overridable Property s_Qtde_prdc() As String
        Get
            If IsColumnNull(_ProdutoContrato.ColumnNames.Qtde_prdc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(_ProdutoContrato.ColumnNames.Qtde_prdc)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull(_ProdutoContrato.ColumnNames.Qtde_prdc)
            Else
                Me.Qtde_prdc = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_VlrUnit_prdc() As String
        Get
            If IsColumnNull(_ProdutoContrato.ColumnNames.VlrUnit_prdc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(_ProdutoContrato.ColumnNames.VlrUnit_prdc)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull(_ProdutoContrato.ColumnNames.VlrUnit_prdc)
            Else
                Me.VlrUnit_prdc = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Obs_prdc() As String
        Get
            If IsColumnNull(_ProdutoContrato.ColumnNames.Obs_prdc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(_ProdutoContrato.ColumnNames.Obs_prdc)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull(_ProdutoContrato.ColumnNames.Obs_prdc)
            Else
                Me.Obs_prdc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumPlano_prdc() As String
        Get
            If IsColumnNull(_ProdutoContrato.ColumnNames.NumPlano_prdc) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(_ProdutoContrato.ColumnNames.NumPlano_prdc)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull(_ProdutoContrato.ColumnNames.NumPlano_prdc)
            Else
                Me.NumPlano_prdc = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumRateio_prdc() As String
        Get
            If IsColumnNull(_ProdutoContrato.ColumnNames.NumRateio_prdc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(_ProdutoContrato.ColumnNames.NumRateio_prdc)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull(_ProdutoContrato.ColumnNames.NumRateio_prdc)
            Else
                Me.NumRateio_prdc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_ContratoPPL_prdc() As String
        Get
            If IsColumnNull(_ProdutoContrato.ColumnNames.ContratoPPL_prdc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(_ProdutoContrato.ColumnNames.ContratoPPL_prdc)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull(_ProdutoContrato.ColumnNames.ContratoPPL_prdc)
            Else
                Me.ContratoPPL_prdc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "WhereClause"
    ''' <summary>
    ''' Created on first read and kept for the entity's lifetime. All callers therefore share one
    ''' WhereClause and one set of cached where parameters until WhereClauseReset runs.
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
    ''' <summary>
    ''' Builds equality conditions on the entity's Query. A column can be reached through a cached
    ''' property, which registers one condition and keeps returning it, or through TearOff, which
    ''' registers a new condition on every read.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the entity whose Query receives each registered condition. The tear-off and the
        ''' reset routine both reach Query through this reference.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause. The tear-off keeps no per-column state: each of its
        ''' properties creates and registers a parameter on every read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property
        Private _tearOff As TearOffWhereParameter

#Region "TearOff's"
        ''' <summary>
        ''' Each property builds a WhereParameter for one column with the Equal operand, registers
        ''' it on the entity's Query together with QuerySource, and returns it to the caller.
        ''' Reading TearOff.Obra_prdc twice registers two separate conditions on Obra_prdc.
        ''' </summary>
        <ComVisible(False)>
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumProd_prdc() As WhereParameter
                Get
                    ' ColumnNames and Parameters here resolve to the outer _ProdutoContrato
                    ' classes, so each condition's column name and typed parameter match the
                    ' column properties.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumProd_prdc, Parameters.NumProd_prdc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property Empresa_prdc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_prdc, Parameters.Empresa_prdc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property Obra_prdc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Obra_prdc, Parameters.Obra_prdc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property NumContrato_prdc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumContrato_prdc, Parameters.NumContrato_prdc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property NumProdPlan_prdc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumProdPlan_prdc, Parameters.NumProdPlan_prdc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property Qtde_prdc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Qtde_prdc, Parameters.Qtde_prdc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property VlrUnit_prdc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.VlrUnit_prdc, Parameters.VlrUnit_prdc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property Obs_prdc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Obs_prdc, Parameters.Obs_prdc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property NumPlano_prdc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumPlano_prdc, Parameters.NumPlano_prdc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property NumRateio_prdc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumRateio_prdc, Parameters.NumRateio_prdc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property ContratoPPL_prdc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ContratoPPL_prdc, Parameters.ContratoPPL_prdc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,whereParam)
                    Return whereParam
                End Get
            End Property
            Private _clause as WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first read delegates to the tear-off, which registers a condition. Later reads
        ''' return that same object without registering again, so setting members on
        ''' Where.NumProd_prdc across several statements edits one condition instead of adding one
        ''' per statement.
        ''' </summary>
        Public ReadOnly Property NumProd_prdc() As WhereParameter
            Get
                If _NumProd_prdc_W Is Nothing Then
                    _NumProd_prdc_W = TearOff.NumProd_prdc
                End If
                Return _NumProd_prdc_W
            End Get
        End Property
        Public ReadOnly Property Empresa_prdc() As WhereParameter
            Get
                If _Empresa_prdc_W Is Nothing Then
                    _Empresa_prdc_W = TearOff.Empresa_prdc
                End If
                Return _Empresa_prdc_W
            End Get
        End Property
        Public ReadOnly Property Obra_prdc() As WhereParameter
            Get
                If _Obra_prdc_W Is Nothing Then
                    _Obra_prdc_W = TearOff.Obra_prdc
                End If
                Return _Obra_prdc_W
            End Get
        End Property
        Public ReadOnly Property NumContrato_prdc() As WhereParameter
            Get
                If _NumContrato_prdc_W Is Nothing Then
                    _NumContrato_prdc_W = TearOff.NumContrato_prdc
                End If
                Return _NumContrato_prdc_W
            End Get
        End Property
        Public ReadOnly Property NumProdPlan_prdc() As WhereParameter
            Get
                If _NumProdPlan_prdc_W Is Nothing Then
                    _NumProdPlan_prdc_W = TearOff.NumProdPlan_prdc
                End If
                Return _NumProdPlan_prdc_W
            End Get
        End Property
        Public ReadOnly Property Qtde_prdc() As WhereParameter
            Get
                If _Qtde_prdc_W Is Nothing Then
                    _Qtde_prdc_W = TearOff.Qtde_prdc
                End If
                Return _Qtde_prdc_W
            End Get
        End Property
        Public ReadOnly Property VlrUnit_prdc() As WhereParameter
            Get
                If _VlrUnit_prdc_W Is Nothing Then
                    _VlrUnit_prdc_W = TearOff.VlrUnit_prdc
                End If
                Return _VlrUnit_prdc_W
            End Get
        End Property
        Public ReadOnly Property Obs_prdc() As WhereParameter
            Get
                If _Obs_prdc_W Is Nothing Then
                    _Obs_prdc_W = TearOff.Obs_prdc
                End If
                Return _Obs_prdc_W
            End Get
        End Property
        Public ReadOnly Property NumPlano_prdc() As WhereParameter
            Get
                If _NumPlano_prdc_W Is Nothing Then
                    _NumPlano_prdc_W = TearOff.NumPlano_prdc
                End If
                Return _NumPlano_prdc_W
            End Get
        End Property
        Public ReadOnly Property NumRateio_prdc() As WhereParameter
            Get
                If _NumRateio_prdc_W Is Nothing Then
                    _NumRateio_prdc_W = TearOff.NumRateio_prdc
                End If
                Return _NumRateio_prdc_W
            End Get
        End Property
        Public ReadOnly Property ContratoPPL_prdc() As WhereParameter
            Get
                If _ContratoPPL_prdc_W Is Nothing Then
                    _ContratoPPL_prdc_W = TearOff.ContratoPPL_prdc
                End If
                Return _ContratoPPL_prdc_W
            End Get
        End Property

        ''' <summary>
        ''' Nulls every cached where parameter and then calls FlushWhereParameters on the entity's
        ''' Query. Without nulling the caches, reads after the flush would return the parameter
        ''' objects created before it instead of building and registering new ones.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumProd_prdc_W = Nothing
            _Empresa_prdc_W = Nothing
            _Obra_prdc_W = Nothing
            _NumContrato_prdc_W = Nothing
            _NumProdPlan_prdc_W = Nothing
            _Qtde_prdc_W = Nothing
            _VlrUnit_prdc_W = Nothing
            _Obs_prdc_W = Nothing
            _NumPlano_prdc_W = Nothing
            _NumRateio_prdc_W = Nothing
            _ContratoPPL_prdc_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _NumProd_prdc_W As WhereParameter = Nothing
        Private _Empresa_prdc_W As WhereParameter = Nothing
        Private _Obra_prdc_W As WhereParameter = Nothing
        Private _NumContrato_prdc_W As WhereParameter = Nothing
        Private _NumProdPlan_prdc_W As WhereParameter = Nothing
        Private _Qtde_prdc_W As WhereParameter = Nothing
        Private _VlrUnit_prdc_W As WhereParameter = Nothing
        Private _Obs_prdc_W As WhereParameter = Nothing
        Private _NumPlano_prdc_W As WhereParameter = Nothing
        Private _NumRateio_prdc_W As WhereParameter = Nothing
        Private _ContratoPPL_prdc_W As WhereParameter = Nothing
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Created on first read and shared, like Where. Its parameters go to
    ''' Query.AddAggregateParameter, which, unlike the where registration, receives no QuerySource
    ''' argument.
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
    ''' <summary>
    ''' Builds aggregate entries on the entity's Query. The cached properties register once per
    ''' column until the next reset, and TearOff registers again on every read.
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
        Private _tearOff As TearOffAggregateParameter

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Same pattern as the where tear-offs: each read creates an AggregateParameter for one
        ''' column from its name and typed parameter and registers it, so two reads add two
        ''' aggregates.
        ''' </summary>
        <ComVisible(False)>
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property NumProd_prdc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumProd_prdc, Parameters.NumProd_prdc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
            Public ReadOnly Property Empresa_prdc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_prdc, Parameters.Empresa_prdc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
            Public ReadOnly Property Obra_prdc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Obra_prdc, Parameters.Obra_prdc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
            Public ReadOnly Property NumContrato_prdc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumContrato_prdc, Parameters.NumContrato_prdc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
            Public ReadOnly Property NumProdPlan_prdc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumProdPlan_prdc, Parameters.NumProdPlan_prdc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
            Public ReadOnly Property Qtde_prdc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_prdc, Parameters.Qtde_prdc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
            Public ReadOnly Property VlrUnit_prdc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.VlrUnit_prdc, Parameters.VlrUnit_prdc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
            Public ReadOnly Property Obs_prdc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Obs_prdc, Parameters.Obs_prdc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
            Public ReadOnly Property NumPlano_prdc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumPlano_prdc, Parameters.NumPlano_prdc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
            Public ReadOnly Property NumRateio_prdc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumRateio_prdc, Parameters.NumRateio_prdc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
            Public ReadOnly Property ContratoPPL_prdc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ContratoPPL_prdc, Parameters.ContratoPPL_prdc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
            Private _clause as AggregateClause
        End Class
#End Region	

        ''' <summary>
        ''' Cached per column until AggregateClauseReset runs. The first read registers through the
        ''' tear-off, and later reads reuse the same AggregateParameter.
        ''' </summary>
        Public ReadOnly Property NumProd_prdc() As AggregateParameter 
            Get
                If _NumProd_prdc_W Is Nothing Then
                    _NumProd_prdc_W = TearOff.NumProd_prdc
                End If
                Return _NumProd_prdc_W
            End Get
        End Property
        Public ReadOnly Property Empresa_prdc() As AggregateParameter 
            Get
                If _Empresa_prdc_W Is Nothing Then
                    _Empresa_prdc_W = TearOff.Empresa_prdc
                End If
                Return _Empresa_prdc_W
            End Get
        End Property
        Public ReadOnly Property Obra_prdc() As AggregateParameter 
            Get
                If _Obra_prdc_W Is Nothing Then
                    _Obra_prdc_W = TearOff.Obra_prdc
                End If
                Return _Obra_prdc_W
            End Get
        End Property
        Public ReadOnly Property NumContrato_prdc() As AggregateParameter 
            Get
                If _NumContrato_prdc_W Is Nothing Then
                    _NumContrato_prdc_W = TearOff.NumContrato_prdc
                End If
                Return _NumContrato_prdc_W
            End Get
        End Property
        Public ReadOnly Property NumProdPlan_prdc() As AggregateParameter 
            Get
                If _NumProdPlan_prdc_W Is Nothing Then
                    _NumProdPlan_prdc_W = TearOff.NumProdPlan_prdc
                End If
                Return _NumProdPlan_prdc_W
            End Get
        End Property
        Public ReadOnly Property Qtde_prdc() As AggregateParameter 
            Get
                If _Qtde_prdc_W Is Nothing Then
                    _Qtde_prdc_W = TearOff.Qtde_prdc
                End If
                Return _Qtde_prdc_W
            End Get
        End Property
        Public ReadOnly Property VlrUnit_prdc() As AggregateParameter 
            Get
                If _VlrUnit_prdc_W Is Nothing Then
                    _VlrUnit_prdc_W = TearOff.VlrUnit_prdc
                End If
                Return _VlrUnit_prdc_W
            End Get
        End Property
        Public ReadOnly Property Obs_prdc() As AggregateParameter 
            Get
                If _Obs_prdc_W Is Nothing Then
                    _Obs_prdc_W = TearOff.Obs_prdc
                End If
                Return _Obs_prdc_W
            End Get
        End Property
        Public ReadOnly Property NumPlano_prdc() As AggregateParameter 
            Get
                If _NumPlano_prdc_W Is Nothing Then
                    _NumPlano_prdc_W = TearOff.NumPlano_prdc
                End If
                Return _NumPlano_prdc_W
            End Get
        End Property
        Public ReadOnly Property NumRateio_prdc() As AggregateParameter 
            Get
                If _NumRateio_prdc_W Is Nothing Then
                    _NumRateio_prdc_W = TearOff.NumRateio_prdc
                End If
                Return _NumRateio_prdc_W
            End Get
        End Property
        Public ReadOnly Property ContratoPPL_prdc() As AggregateParameter 
            Get
                If _ContratoPPL_prdc_W Is Nothing Then
                    _ContratoPPL_prdc_W = TearOff.ContratoPPL_prdc
                End If
                Return _ContratoPPL_prdc_W
            End Get
        End Property

        ''' <summary>
        ''' Mirrors WhereClauseReset. The caches are nulled so that the next read registers a new
        ''' aggregate, and FlushAggregateParameters is then called on the entity's Query.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumProd_prdc_W = Nothing
            _Empresa_prdc_W = Nothing
            _Obra_prdc_W = Nothing
            _NumContrato_prdc_W = Nothing
            _NumProdPlan_prdc_W = Nothing
            _Qtde_prdc_W = Nothing
            _VlrUnit_prdc_W = Nothing
            _Obs_prdc_W = Nothing
            _NumPlano_prdc_W = Nothing
            _NumRateio_prdc_W = Nothing
            _ContratoPPL_prdc_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _NumProd_prdc_W As AggregateParameter = Nothing
        Private _Empresa_prdc_W As AggregateParameter = Nothing
        Private _Obra_prdc_W As AggregateParameter = Nothing
        Private _NumContrato_prdc_W As AggregateParameter = Nothing
        Private _NumProdPlan_prdc_W As AggregateParameter = Nothing
        Private _Qtde_prdc_W As AggregateParameter = Nothing
        Private _VlrUnit_prdc_W As AggregateParameter = Nothing
        Private _Obs_prdc_W As AggregateParameter = Nothing
        Private _NumPlano_prdc_W As AggregateParameter = Nothing
        Private _NumRateio_prdc_W As AggregateParameter = Nothing
        Private _ContratoPPL_prdc_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
    End Class
    
#Region "MyFields"
    ''' <summary>
    ''' One Field slot per column. The getters and setters store and return the reference as given,
    ''' with no checks and no link to the current row.
    ''' </summary>
    Private class MyFields
        Public Property NumProd_prdc() As Field
            Get
                Return _NumProd_prdc
            End Get
            Set(ByVal Value as Field)
                _NumProd_prdc = Value
            End Set
        End Property
        Public Property Empresa_prdc() As Field
            Get
                Return _Empresa_prdc
            End Get
            Set(ByVal Value as Field)
                _Empresa_prdc = Value
            End Set
        End Property
        Public Property Obra_prdc() As Field
            Get
                Return _Obra_prdc
            End Get
            Set(ByVal Value as Field)
                _Obra_prdc = Value
            End Set
        End Property
        Public Property NumContrato_prdc() As Field
            Get
                Return _NumContrato_prdc
            End Get
            Set(ByVal Value as Field)
                _NumContrato_prdc = Value
            End Set
        End Property
        Public Property NumProdPlan_prdc() As Field
            Get
                Return _NumProdPlan_prdc
            End Get
            Set(ByVal Value as Field)
                _NumProdPlan_prdc = Value
            End Set
        End Property
        Public Property Qtde_prdc() As Field
            Get
                Return _Qtde_prdc
            End Get
            Set(ByVal Value as Field)
                _Qtde_prdc = Value
            End Set
        End Property
        Public Property VlrUnit_prdc() As Field
            Get
                Return _VlrUnit_prdc
            End Get
            Set(ByVal Value as Field)
                _VlrUnit_prdc = Value
            End Set
        End Property
        Public Property Obs_prdc() As Field
            Get
                Return _Obs_prdc
            End Get
            Set(ByVal Value as Field)
                _Obs_prdc = Value
            End Set
        End Property
        Public Property NumPlano_prdc() As Field
            Get
                Return _NumPlano_prdc
            End Get
            Set(ByVal Value as Field)
                _NumPlano_prdc = Value
            End Set
        End Property
        Public Property NumRateio_prdc() As Field
            Get
                Return _NumRateio_prdc
            End Get
            Set(ByVal Value as Field)
                _NumRateio_prdc = Value
            End Set
        End Property
        Public Property ContratoPPL_prdc() As Field
            Get
                Return _ContratoPPL_prdc
            End Get
            Set(ByVal Value as Field)
                _ContratoPPL_prdc = Value
            End Set
        End Property

        Private _NumProd_prdc as Field
        Private _Empresa_prdc as Field
        Private _Obra_prdc as Field
        Private _NumContrato_prdc as Field
        Private _NumProdPlan_prdc as Field
        Private _Qtde_prdc as Field
        Private _VlrUnit_prdc as Field
        Private _Obs_prdc as Field
        Private _NumPlano_prdc as Field
        Private _NumRateio_prdc as Field
        Private _ContratoPPL_prdc as Field
    End Class
#End Region

    ''' <summary>
    ''' Wraps one JoinParameter taken from Joins and builds join conditions on it. It holds no
    ''' reference to the entity: every condition it adds lives in that JoinParameter's
    ''' JoinConditions dictionary, keyed by column text.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter as JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created over the same JoinParameter as this wrapper, so tear-off lookups and
        ''' AddJoinCondition read and write one dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' The result-column calls forward directly to the JoinParameter and cache nothing here, so
        ''' they take effect whichever JoinClause wrapper is used to make them.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName as String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Protected, so only derived types can reset a join. It empties the dictionary and nulls
        ''' all eleven cached conditions; if the caches were kept, the accessors would go on
        ''' returning conditions that are no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumProd_prdc_J = Nothing
            _Empresa_prdc_J = Nothing
            _Obra_prdc_J = Nothing
            _NumContrato_prdc_J = Nothing
            _NumProdPlan_prdc_J = Nothing
            _Qtde_prdc_J = Nothing
            _VlrUnit_prdc_J = Nothing
            _Obs_prdc_J = Nothing
            _NumPlano_prdc_J = Nothing
            _NumRateio_prdc_J = Nothing
            _ContratoPPL_prdc_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As _ProdutoContrato.JoinClause, ByVal ColumnParameter as Parameter, Optional ByVal Operand as Dal.WhereParameter.Operand = Dal.WhereParameter.Operand.Equal) As JoinCondition

            Dim column as String
            If FromJoinClause Is Nothing Then
                ' Replace removes every @ in the name, not only a leading one.
                column = ColumnParameter.Name.Replace("@", "")
            Else
                column = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim join As JoinCondition
            ' The unaliased key matches the bare names the tear-off uses, so
            ' AddJoinCondition(Nothing, Parameters.NumProd_prdc) returns the tear-off's condition
            ' when one already exists. Whichever of the two creates a key first decides the
            ' constructor arguments that condition carries; here the last one is Nothing, while
            ' the tear-off passes "ProdutoContrato".
            If _joinparameter.JoinConditions.ContainsKey(column) Then
                join = _joinparameter.JoinConditions(column)
            Else
                join = new JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(join)
            End If
            Return join

        End Function

        ''' <summary>
        ''' Cached like the where accessors, but the cache lives in this wrapper. JoinsProxy.Item
        ''' builds a new wrapper on each call, so the cache only helps within one wrapper; repeated
        ''' lookups still find the same condition through the dictionary.
        ''' </summary>
        Public ReadOnly Property NumProd_prdc() As JoinCondition
            Get
                If _NumProd_prdc_J is Nothing Then
                   _NumProd_prdc_J = TearOff.NumProd_prdc
                End If
                Return _NumProd_prdc_J
            End Get
        End Property
        Public ReadOnly Property Empresa_prdc() As JoinCondition
            Get
                If _Empresa_prdc_J is Nothing Then
                   _Empresa_prdc_J = TearOff.Empresa_prdc
                End If
                Return _Empresa_prdc_J
            End Get
        End Property
        Public ReadOnly Property Obra_prdc() As JoinCondition
            Get
                If _Obra_prdc_J is Nothing Then
                   _Obra_prdc_J = TearOff.Obra_prdc
                End If
                Return _Obra_prdc_J
            End Get
        End Property
        Public ReadOnly Property NumContrato_prdc() As JoinCondition
            Get
                If _NumContrato_prdc_J is Nothing Then
                   _NumContrato_prdc_J = TearOff.NumContrato_prdc
                End If
                Return _NumContrato_prdc_J
            End Get
        End Property
        Public ReadOnly Property NumProdPlan_prdc() As JoinCondition
            Get
                If _NumProdPlan_prdc_J is Nothing Then
                   _NumProdPlan_prdc_J = TearOff.NumProdPlan_prdc
                End If
                Return _NumProdPlan_prdc_J
            End Get
        End Property
        Public ReadOnly Property Qtde_prdc() As JoinCondition
            Get
                If _Qtde_prdc_J is Nothing Then
                   _Qtde_prdc_J = TearOff.Qtde_prdc
                End If
                Return _Qtde_prdc_J
            End Get
        End Property
        Public ReadOnly Property VlrUnit_prdc() As JoinCondition
            Get
                If _VlrUnit_prdc_J is Nothing Then
                   _VlrUnit_prdc_J = TearOff.VlrUnit_prdc
                End If
                Return _VlrUnit_prdc_J
            End Get
        End Property
        Public ReadOnly Property Obs_prdc() As JoinCondition
            Get
                If _Obs_prdc_J is Nothing Then
                   _Obs_prdc_J = TearOff.Obs_prdc
                End If
                Return _Obs_prdc_J
            End Get
        End Property
        Public ReadOnly Property NumPlano_prdc() As JoinCondition
            Get
                If _NumPlano_prdc_J is Nothing Then
                   _NumPlano_prdc_J = TearOff.NumPlano_prdc
                End If
                Return _NumPlano_prdc_J
            End Get
        End Property
        Public ReadOnly Property NumRateio_prdc() As JoinCondition
            Get
                If _NumRateio_prdc_J is Nothing Then
                   _NumRateio_prdc_J = TearOff.NumRateio_prdc
                End If
                Return _NumRateio_prdc_J
            End Get
        End Property
        Public ReadOnly Property ContratoPPL_prdc() As JoinCondition
            Get
                If _ContratoPPL_prdc_J is Nothing Then
                   _ContratoPPL_prdc_J = TearOff.ContratoPPL_prdc
                End If
                Return _ContratoPPL_prdc_J
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Each property looks up its bare column name in the JoinParameter's dictionary and
        ''' returns that entry, creating it with Equal and "ProdutoContrato" only if it is absent.
        ''' Unlike the where and aggregate tear-offs, reading a property twice yields one condition,
        ''' not two.
        ''' </summary>
        <ComVisible(False)>
        Public class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumProd_prdc() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProd_prdc) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.NumProd_prdc)
                    Else
                        joinCond = New JoinCondition(ColumnNames.NumProd_prdc, Parameters.NumProd_prdc, "", WhereParameter.Operand.Equal, False, Nothing, "ProdutoContrato")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property
            Public ReadOnly Property Empresa_prdc() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_prdc) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.Empresa_prdc)
                    Else
                        joinCond = New JoinCondition(ColumnNames.Empresa_prdc, Parameters.Empresa_prdc, "", WhereParameter.Operand.Equal, False, Nothing, "ProdutoContrato")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property
            Public ReadOnly Property Obra_prdc() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_prdc) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.Obra_prdc)
                    Else
                        joinCond = New JoinCondition(ColumnNames.Obra_prdc, Parameters.Obra_prdc, "", WhereParameter.Operand.Equal, False, Nothing, "ProdutoContrato")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property
            Public ReadOnly Property NumContrato_prdc() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumContrato_prdc) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.NumContrato_prdc)
                    Else
                        joinCond = New JoinCondition(ColumnNames.NumContrato_prdc, Parameters.NumContrato_prdc, "", WhereParameter.Operand.Equal, False, Nothing, "ProdutoContrato")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property
            Public ReadOnly Property NumProdPlan_prdc() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProdPlan_prdc) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.NumProdPlan_prdc)
                    Else
                        joinCond = New JoinCondition(ColumnNames.NumProdPlan_prdc, Parameters.NumProdPlan_prdc, "", WhereParameter.Operand.Equal, False, Nothing, "ProdutoContrato")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property
            Public ReadOnly Property Qtde_prdc() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Qtde_prdc) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.Qtde_prdc)
                    Else
                        joinCond = New JoinCondition(ColumnNames.Qtde_prdc, Parameters.Qtde_prdc, "", WhereParameter.Operand.Equal, False, Nothing, "ProdutoContrato")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property
            Public ReadOnly Property VlrUnit_prdc() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.VlrUnit_prdc) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.VlrUnit_prdc)
                    Else
                        joinCond = New JoinCondition(ColumnNames.VlrUnit_prdc, Parameters.VlrUnit_prdc, "", WhereParameter.Operand.Equal, False, Nothing, "ProdutoContrato")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property
            Public ReadOnly Property Obs_prdc() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obs_prdc) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.Obs_prdc)
                    Else
                        joinCond = New JoinCondition(ColumnNames.Obs_prdc, Parameters.Obs_prdc, "", WhereParameter.Operand.Equal, False, Nothing, "ProdutoContrato")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property
            Public ReadOnly Property NumPlano_prdc() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPlano_prdc) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.NumPlano_prdc)
                    Else
                        joinCond = New JoinCondition(ColumnNames.NumPlano_prdc, Parameters.NumPlano_prdc, "", WhereParameter.Operand.Equal, False, Nothing, "ProdutoContrato")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property
            Public ReadOnly Property NumRateio_prdc() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumRateio_prdc) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.NumRateio_prdc)
                    Else
                        joinCond = New JoinCondition(ColumnNames.NumRateio_prdc, Parameters.NumRateio_prdc, "", WhereParameter.Operand.Equal, False, Nothing, "ProdutoContrato")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property
            Public ReadOnly Property ContratoPPL_prdc() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ContratoPPL_prdc) Then
                        joinCond = Me._clause.JoinConditions(ColumnNames.ContratoPPL_prdc)
                    Else
                        joinCond = New JoinCondition(ColumnNames.ContratoPPL_prdc, Parameters.ContratoPPL_prdc, "", WhereParameter.Operand.Equal, False, Nothing, "ProdutoContrato")
                        Me._clause.AddJoinCondition(joinCond)
                    End If
                    Return joinCond
                End Get
            End Property

            Private _clause as JoinParameter
        End Class

        ''' <summary>
        ''' Per-wrapper caches for the join accessors. ClearJoinConditions nulls them at the same
        ''' time as it empties the dictionary.
        ''' </summary>
        Private _NumProd_prdc_J As JoinCondition = Nothing
        Private _Empresa_prdc_J As JoinCondition = Nothing
        Private _Obra_prdc_J As JoinCondition = Nothing
        Private _NumContrato_prdc_J As JoinCondition = Nothing
        Private _NumProdPlan_prdc_J As JoinCondition = Nothing
        Private _Qtde_prdc_J As JoinCondition = Nothing
        Private _VlrUnit_prdc_J As JoinCondition = Nothing
        Private _Obs_prdc_J As JoinCondition = Nothing
        Private _NumPlano_prdc_J As JoinCondition = Nothing
        Private _NumRateio_prdc_J As JoinCondition = Nothing
        Private _ContratoPPL_prdc_J As JoinCondition = Nothing
#End Region
        ''' <summary>
        ''' Every operation of this wrapper acts on this JoinParameter, as received from
        ''' JoinsProxy.Item.
        ''' </summary>
        Private _joinparameter as JoinParameter
    End Class

    ''' <summary>
    ''' Typed view over ListJoinsParameter. Its default Item returns a JoinClause for a joined
    ''' alias, or Nothing when Contains reports the alias absent, so callers must test for Nothing
    ''' before using the result.
    ''' </summary>
    <ComVisible(False)>
    Public class JoinsProxy
        Inherits Dal.Dynamicquery.ListJoinsParameter

        Public Sub New()
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
            Get
                Dim join As JoinClause 
                If Me.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on every lookup, so two reads of the same alias
                    ' give different wrapper objects over whatever MyBase.Item returns for it.
                    join = new JoinClause(MyBase.Item(JoinedAlias))
                Else
                    join = nothing
                End If
                Return join
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Builds a text INSERT with one ? marker per parameter. CreateParameters appends eleven, so
    ''' the text becomes INSERT INTO [ProdutoContrato]
    ''' ([NumProd_prdc],[Empresa_prdc],...,[ContratoPPL_prdc]) VALUES (?,?,...,?) with eleven
    ''' markers. ADO binds ? markers by position, and the column list and the markers line up
    ''' because both come from one loop over cmd.Parameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        ' CommandClass is the creatable ADO class behind the Command interface. adcmdText tells
        ' ADO that CommandText is an SQL statement, not the name of a stored procedure.
        Dim cmd As Command = New CommandClass
        Dim colunas As StringBuilder = New StringBuilder()
        Dim valores As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adcmdText
        CreateParameters (cmd)
        For Each param As Parameter In cmd.Parameters
            colunas.Append("[")
            ' Column names are derived from the parameter names with @ removed, so each Parameters
            ' entry's name must equal its column name.
            colunas.Append(param.Name.Replace("@",""))
            colunas.Append("],")
            valores.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from each list. Both builders are
        ' non-empty at this point because CreateParameters has already added eleven parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource ,colunas.ToString (0,colunas.Length - 1),valores.ToString (0,valores.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same eleven parameters, in the same order, as the insert command. The statement
    ''' text comes from the base GetSQLUpdate, which receives the parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adcmdText

        CreateParameters (cmd)

        cmd.CommandText = Me.GetSQLUpdate (cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Appends only the four key parameters, in the order GetPrimaryKeyFields lists them. The text
    ''' is then the declaration CriaDeclaracaoParametros builds from the command, followed by DELETE
    ''' FROM [ProdutoContrato] WHERE and the GetWherePrimaryKey text.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim colunas As StringBuilder = New StringBuilder()	
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adcmdText

        cmd.Parameters.Append (Parameters.Empresa_prdc)
        cmd.Parameters.Append (Parameters.NumContrato_prdc)
        cmd.Parameters.Append (Parameters.NumProd_prdc)
        cmd.Parameters.Append (Parameters.Obra_prdc)

        ' Here CriaDeclaracaoParametros receives the Command, whereas LoadByPrimaryKey passes it a
        ' ListDictionary. In both cases its result is placed before the statement.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey ()

        Return cmd
    End Function
 
    ''' <summary>
    ''' This order is the binding order for the insert and update commands. It follows the column
    ''' order of ColumnNames, not the key order used by the delete command and LoadByPrimaryKey, so
    ''' the two orders cannot be swapped for each other.
    ''' </summary>
    Private Sub CreateParameters (cmd as Command)
        cmd.Parameters.Append (Parameters.NumProd_prdc)
        cmd.Parameters.Append (Parameters.Empresa_prdc)
        cmd.Parameters.Append (Parameters.Obra_prdc)
        cmd.Parameters.Append (Parameters.NumContrato_prdc)
        cmd.Parameters.Append (Parameters.NumProdPlan_prdc)
        cmd.Parameters.Append (Parameters.Qtde_prdc)
        cmd.Parameters.Append (Parameters.VlrUnit_prdc)
        cmd.Parameters.Append (Parameters.Obs_prdc)
        cmd.Parameters.Append (Parameters.NumPlano_prdc)
        cmd.Parameters.Append (Parameters.NumRateio_prdc)
        cmd.Parameters.Append (Parameters.ContratoPPL_prdc)

    End Sub

    ''' <summary>
    ''' The four key columns, in the same order as the LoadByPrimaryKey arguments and the delete
    ''' parameters. Adding or removing a key column means changing this list together with those two
    ''' methods.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String(){"Empresa_prdc", "NumContrato_prdc", "NumProd_prdc", "Obra_prdc"} 
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward from the
    ''' first row. Out-of-range values are clamped to the first or last row rather than rejected.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)


        ' An index at or past RowCount rewinds and then steps RowCount - 1 times. That leaves
        ' the cursor on the last row. With 5 rows, Item(5) and Item(7) both end on the last
        ' row, and with no rows, Item(0) just rewinds.
        If Index >= Me.RowCount Then
            Me.Rewind ()
            Dim i As Integer

            For i=0 To Me.RowCount - 2
                Me.MoveNext ()
            Next
            Return
        End If

        ' Zero and negative indexes both land on the first row, so Item(-3) behaves like Item(0).
        If Index <=  0 Then
            Me.Rewind ()
            Return
        End If

        ' For 0 < Index < RowCount the loop runs Index times: Item(3) rewinds and calls MoveNext
        ' three times, leaving the cursor on the fourth row. Every call starts again from the
        ' first row, so the number of steps grows with Index whatever the current position is.
        Me.Rewind ()
        Dim ii As Integer
        For ii= 0 To Index - 1
            Me.MoveNext()
        Next

        Return 		
    End Sub

    ''' <summary>
    ''' The proxy is created on first read and passed once to Query.SetJoins, so joins added to it
    ''' are added to the object given to the query. Later reads return it without calling SetJoins
    ''' again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(DirectCast(_joins, ListJoinsParameter))
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing	

#End Region

#Region "Métodos Customizados"

    ''' <summary>
    ''' The single validation entry point for AddNew, Insert and Alter. The Catch only rethrows with
    ''' a bare Throw, which keeps the original exception and its stack trace.
    ''' </summary>
    Private Sub ValidaDados(objProdutoContratoInfo as ProdutoContratoInfo)

        Try
            ValidaDadosNotNull(objProdutoContratoInfo)


        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(Empresa_prdc as Int16, NumContrato_prdc as Int32, NumProd_prdc as Int32, Obra_prdc as String)
    End Sub

    ''' <summary>
    ''' Only Obra_prdc is tested for Nothing. Failing field names are collected with a trailing
    ''' comma, so a missing Obra_prdc produces the message "Obra_prdc," as the second argument of
    ''' ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objProdutoContratoInfo as ProdutoContratoInfo)

        Dim msg As String = ""

        Try
        
            If objProdutoContratoInfo.Obra_prdc Is Nothing Then
                msg = msg + "Obra_prdc,"
            End If

            If msg <> "" Then 
                Throw New ExceptionValoresInvalidos("", msg)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    'AddNew
    Public Overloads Sub AddNew(objProdutoContratoInfo as ProdutoContratoInfo)

        ' Validation runs before any row is touched, so an info missing Obra_prdc throws and
        ' leaves the loaded rows unchanged.
        Try
        	
            ValidaDados(objProdutoContratoInfo)
            
            ' With no rows loaded, a new row is appended directly. Otherwise FindByPrimaryKey
            ' searches the loaded rows for the info's key: EOF afterwards means no match and a new
            ' row is appended, while a match leaves the cursor on that row, so the assignments
            ' below overwrite it instead of adding a second row with the same key.
            If Me.RowCount = 0 Then
            	MyBase.AddNew()
            Else
            	MyBase.FindByPrimaryKey(objProdutoContratoInfo)
            	
            	If (Me.DefaultView.EOF) Then
            		MyBase.AddNew()
    End If
   End If
        
            ' The key columns and the other required values are copied without a null test. The
            ' three optional columns below are either copied or nulled according to the info's own
            ' null state.
            Me.NumProd_prdc = objProdutoContratoInfo.NumProd_prdc
            Me.Empresa_prdc = objProdutoContratoInfo.Empresa_prdc
            Me.Obra_prdc = objProdutoContratoInfo.Obra_prdc

            Me.NumContrato_prdc = objProdutoContratoInfo.NumContrato_prdc

            Me.NumProdPlan_prdc = objProdutoContratoInfo.NumProdPlan_prdc

            Me.Qtde_prdc = objProdutoContratoInfo.Qtde_prdc

            Me.VlrUnit_prdc = objProdutoContratoInfo.VlrUnit_prdc

            ' The info's IsColumnNull decides. A null Obs_prdc in the info therefore clears the
            ' column here instead of leaving an older value on a matched row.
            If objProdutoContratoInfo.IsColumnNull(objProdutoContratoInfo.ColumnNames().Obs_prdc) Then
                MyBase.SetColumnNull(objProdutoContratoInfo.ColumnNames().Obs_prdc)
            Else
                Me.Obs_prdc = objProdutoContratoInfo.Obs_prdc
            End If

            If objProdutoContratoInfo.IsColumnNull(objProdutoContratoInfo.ColumnNames().NumPlano_prdc) Then
                MyBase.SetColumnNull(objProdutoContratoInfo.ColumnNames().NumPlano_prdc)
            Else
                Me.NumPlano_prdc = objProdutoContratoInfo.NumPlano_prdc
            End If

            If objProdutoContratoInfo.IsColumnNull(objProdutoContratoInfo.ColumnNames().NumRateio_prdc) Then
                MyBase.SetColumnNull(objProdutoContratoInfo.ColumnNames().NumRateio_prdc)
            Else
                Me.NumRateio_prdc = objProdutoContratoInfo.NumRateio_prdc
            End If

            ' Copied without a null test, unlike Obs_prdc, NumPlano_prdc and NumRateio_prdc.
            Me.ContratoPPL_prdc = objProdutoContratoInfo.ContratoPPL_prdc

        Catch ex As Exception
            Throw
        End Try
    End Sub


    'Insert Padrão Otimizado
    Public Sub Insert(objProdutoContratoInfo as ProdutoContratoInfo)
        Try
            ' Validation comes first, so a failure throws before MyBase.Insert and nothing is sent
            ' for an invalid info. The base call receives the info object itself, not the current
            ' row.
            ValidaDados(objProdutoContratoInfo)

            MyBase.Insert(objProdutoContratoInfo)


        Catch ex As Exception
            Throw
        End Try
    End Sub


    'Alter Padrão Otimizado 
    Public Sub Alter(objProdutoContratoInfo as ProdutoContratoInfo)

        Try
            ' Same guard as Insert: ValidaDados runs before MyBase.Alter, and any exception
            ' propagates unchanged.
            ValidaDados(objProdutoContratoInfo)

            MyBase.Alter(objProdutoContratoInfo)
        
        Catch ex As Exception
            Throw
        End Try
    End Sub

    'Delete
    Public Sub Delete(Empresa_prdc as Int16, NumContrato_prdc as Int32, NumProd_prdc as Int32, Obra_prdc as String)

        Try
            ' Builds an info holding only the four key values and hands it to the overload that
            ' takes an info, so both Delete overloads end on one path.
            ValidaDELETE(Empresa_prdc, NumContrato_prdc, NumProd_prdc, Obra_prdc)

            Dim objProdutoContratoInfo As ProdutoContratoInfo = new ProdutoContratoInfo
            objProdutoContratoInfo.Empresa_prdc = Empresa_prdc
            objProdutoContratoInfo.NumContrato_prdc = NumContrato_prdc
            objProdutoContratoInfo.NumProd_prdc = NumProd_prdc
            objProdutoContratoInfo.Obra_prdc = Obra_prdc

            Delete(objProdutoContratoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first. Then, if rows are loaded, it removes the same key from
    ''' the local recordset so the loaded data matches. Position and filter are saved before the
    ''' search and restored after it, because FindByPrimaryKey moves the cursor; without the save,
    ''' the caller would find the cursor wherever the search stopped.
    ''' </summary>
    Public Sub Delete(objProdutoContratoInfo as ProdutoContratoInfo)

        Dim ProdutoContrato As ProdutoContrato = New ProdutoContrato

        Try
            ValidaDELETE(objProdutoContratoInfo.Empresa_prdc, objProdutoContratoInfo.NumContrato_prdc, objProdutoContratoInfo.NumProd_prdc, objProdutoContratoInfo.Obra_prdc)

            MyBase.Delete(objProdutoContratoInfo)

            ' With no rows loaded there is nothing to mirror, so the local removal and the
            ' position save are skipped.
            If Me.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfo As ProdutoContratoInfo = new ProdutoContratoInfo

                objInfo.Empresa_prdc = objProdutoContratoInfo.Empresa_prdc
                objInfo.NumContrato_prdc = objProdutoContratoInfo.NumContrato_prdc
                objInfo.NumProd_prdc = objProdutoContratoInfo.NumProd_prdc
                objInfo.Obra_prdc = objProdutoContratoInfo.Obra_prdc

                MyBase.FindByPrimaryKey(objInfo)

                ' EOF means the key is not among the loaded rows, and nothing is removed locally.
                ' When it is found, both Delete and AcceptChanges are limited to the current row
                ' by adAffectCurrent.
                If (Not Me.DefaultView.EOF) Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Restores the saved position and filter whether or not a row was found, pairing
                ' with the save above.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new ProdutoContratoInfo. The result is a separate object of
    ''' the type that Insert, Alter and Delete accept.
    ''' </summary>
    Public Function GetInfoData() As ProdutoContratoInfo

        Dim objProdutoContratoInfo As ProdutoContratoInfo = New ProdutoContratoInfo

        ' This test is false when the view is at BOF or at EOF, which in ADO means the
        ' recordset has no current row. In that case a fresh ProdutoContratoInfo is
        ' returned with nothing copied into it.
        If Not(Me.DefaultView.EOF)  AndAlso Not (Me.DefaultView.BOF) Then
            ' These seven columns are read without a null test, matching the unconditional copies
            ' in AddNew.
            objProdutoContratoInfo.NumProd_prdc = Me.NumProd_prdc
            objProdutoContratoInfo.Empresa_prdc = Me.Empresa_prdc
            objProdutoContratoInfo.Obra_prdc = Me.Obra_prdc
            objProdutoContratoInfo.NumContrato_prdc = Me.NumContrato_prdc
            objProdutoContratoInfo.NumProdPlan_prdc = Me.NumProdPlan_prdc
            objProdutoContratoInfo.Qtde_prdc = Me.Qtde_prdc
            objProdutoContratoInfo.VlrUnit_prdc = Me.VlrUnit_prdc

            ' When Obs_prdc is null, the Info field is left unassigned and keeps the value a
            ' new ProdutoContratoInfo starts with. NumPlano_prdc and NumRateio_prdc below
            ' follow the same pattern.
            If Not IsColumnNull("Obs_prdc") Then
                objProdutoContratoInfo.Obs_prdc = Me.Obs_prdc
            End If
            If Not IsColumnNull("NumPlano_prdc") Then
                objProdutoContratoInfo.NumPlano_prdc = Me.NumPlano_prdc
            End If
            If Not IsColumnNull("NumRateio_prdc") Then
                objProdutoContratoInfo.NumRateio_prdc = Me.NumRateio_prdc
            End If
            ' Read without a null test, as in AddNew.
            objProdutoContratoInfo.ContratoPPL_prdc = Me.ContratoPPL_prdc
        End If

        Return objProdutoContratoInfo
    End Function

#End Region

End Class
