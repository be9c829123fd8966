' Maps rows of the PropostaItens table onto typed properties of an entity whose recordset, cursor
' and Query object live in the SqlClientEntity base, and builds the parameterised ADO commands
' that load, insert, update and delete those rows. Each column appears in parallel lists: a cached
' field slot, a parameter factory, a name constant, a typed and a string property, and entries in
' the Where, Aggregate and Join builders. The builders are created lazily per entity and register
' conditions on the shared base Query. The maintenance methods check a PropostaItensInfo, then
' copy it into the current row or remove rows by the four-column key.
Imports System.Text
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' A row is identified by the four columns Empresa_pit, NumPer_pit, NumProp_pit and Prod_pit; the
''' key parameters, GetPrimaryKeyFields and both Delete overloads all use this same set.
''' </summary>
Public MustInherit Class _PropostaItens
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource is set here, before any other member runs, because every SQL text and every
    ''' Where registration in this class uses it as the table name.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "PropostaItens"
    End Sub

    ''' <summary>
    ''' The parameterless AddNew appends a blank row through the base; the AddNew overload taking a
    ''' PropostaItensInfo further down may reuse an existing row instead.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean

        ' No filter is applied, so the parameter list is passed as Nothing rather than as an empty
        ' ListDictionary.
        Dim parms As ListDictionary = Nothing

        ' The table name is inserted without square brackets here, unlike the bracketed form used
        ' by LoadByPrimaryKey, GetInsertCommand and GetDeleteCommand.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads only the rows matching the four key values and returns the Boolean result from
    ''' LoadFromSql; the values travel as ADO parameters, never as literals in the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( _
        ByVal Empresa_pit As Int16, _
        ByVal NumPer_pit As Int32, _
        ByVal NumProp_pit As Int32, _
        ByVal Prod_pit As Int32) As Boolean

        ' The ListDictionary keys are the Parameter objects produced by the Parameters class, and
        ' the values are the key values that go with them.
        Dim parms As New ListDictionary()
        Dim cwhere As String = ""

        ' Parameters are added in the order Empresa, NumProp, Prod, NumPer, which differs from the
        ' order of the method's own arguments and from GetPrimaryKeyFields.
        parms.Add(Parameters.Empresa_pit, Empresa_pit)
        parms.Add(Parameters.NumProp_pit, NumProp_pit)
        parms.Add(Parameters.Prod_pit, Prod_pit)
        parms.Add(Parameters.NumPer_pit, NumPer_pit)

        ' The SQL starts with whatever CriaDeclaracaoParametros builds from the four key
        ' parameters, so the SELECT that follows can refer to them.
        Dim sqlParametersDeclaration As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' cwhere is still an empty string at this point, so the text ends with "WHERE " and the
        ' key condition is joined on only in the final LoadFromSql call.
        sqlParametersDeclaration &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + cwhere

        'adiciona clausula primaryKey
        cwhere = Me.GetWherePrimaryKey()

        ' The key clause from GetWherePrimaryKey is appended right after "WHERE ", giving the
        ' complete statement.
        Return MyBase.LoadFromSql(sqlParametersDeclaration + cwhere, parms, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column, and each typed property passes its slot to
    ''' GetField together with the column name. All slots start as Nothing.
    ''' </summary>
    Private Class MyFields

        Private _Empresa_pit As UAUADODB.Field
        Private _NumProp_pit As UAUADODB.Field
        Private _Prod_pit As UAUADODB.Field
        Private _NumPer_pit As UAUADODB.Field
        Private _PrecoProd_pit As UAUADODB.Field
        Private _Qtde_pit As UAUADODB.Field
        Private _Contrato_pit As UAUADODB.Field
        Private _Item_pit As UAUADODB.Field
        Private _ValComissaoDir_pit As UAUADODB.Field
        Private _PorcentComissao_pit As UAUADODB.Field
        Private _UnicoItemDimob_pit As UAUADODB.Field

        Public Property Empresa_pit() As UAUADODB.Field
            Get
                Return Me._Empresa_pit
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Empresa_pit = value
            End Set
        End Property
        Public Property NumProp_pit() As UAUADODB.Field
            Get
                Return Me._NumProp_pit
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumProp_pit = value
            End Set
        End Property
        Public Property Prod_pit() As UAUADODB.Field
            Get
                Return Me._Prod_pit
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Prod_pit = value
            End Set
        End Property
        Public Property NumPer_pit() As UAUADODB.Field
            Get
                Return Me._NumPer_pit
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumPer_pit = value
            End Set
        End Property
        Public Property PrecoProd_pit() As UAUADODB.Field
            Get
                Return Me._PrecoProd_pit
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PrecoProd_pit = value
            End Set
        End Property
        Public Property Qtde_pit() As UAUADODB.Field
            Get
                Return Me._Qtde_pit
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Qtde_pit = value
            End Set
        End Property
        Public Property Contrato_pit() As UAUADODB.Field
            Get
                Return Me._Contrato_pit
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Contrato_pit = value
            End Set
        End Property
        Public Property Item_pit() As UAUADODB.Field
            Get
                Return Me._Item_pit
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Item_pit = value
            End Set
        End Property
        Public Property ValComissaoDir_pit() As UAUADODB.Field
            Get
                Return Me._ValComissaoDir_pit
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ValComissaoDir_pit = value
            End Set
        End Property
        Public Property PorcentComissao_pit() As UAUADODB.Field
            Get
                Return Me._PorcentComissao_pit
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcentComissao_pit = value
            End Set
        End Property
        Public Property UnicoItemDimob_pit() As UAUADODB.Field
            Get
                Return Me._UnicoItemDimob_pit
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._UnicoItemDimob_pit = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Each entity instance has its own MyFields, so cached field slots are never shared between
    ''' two entities over different recordsets.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Each property builds an ADO parameter named after its column with a leading "@". Nothing is
    ''' cached in this class: the factory runs on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_pit() As UAUADODB.Parameter
            Get
                ' SmallInt matches the Int16 type of the Empresa_pit property and of the
                ' Empresa_pit argument taken by LoadByPrimaryKey and Delete.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pit", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumProp_pit() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProp_pit", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Prod_pit() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Prod_pit", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumPer_pit() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPer_pit", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PrecoProd_pit() As UAUADODB.Parameter
            Get
                ' The four Double columns (PrecoProd, Qtde, ValComissaoDir, PorcentComissao) use
                ' the ADO adDouble type with the two numbers 18 and 6 passed through to the
                ' factory, unlike the integer columns, which use SqlDbType with a size of 0.
                Return UAUADODBUtil.CriaADODBAParameter("@PrecoProd_pit", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property Qtde_pit() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_pit", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property Contrato_pit() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_pit", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Item_pit() As UAUADODB.Parameter
            Get
                ' Item_pit is the only text column; its size of 50 is passed to the factory with
                ' VarChar.
                Return UAUADODBUtil.CriaADODBAParameter("@Item_pit", SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property ValComissaoDir_pit() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValComissaoDir_pit", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property PorcentComissao_pit() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcentComissao_pit", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property UnicoItemDimob_pit() As UAUADODB.Parameter
            Get
                ' TinyInt matches the Byte type of the UnicoItemDimob_pit property.
                Return UAUADODBUtil.CriaADODBAParameter("@UnicoItemDimob_pit", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Gives COM clients the same column names as the ColumnNames constants, as read-only instance
    ''' properties; the strings in the two classes must be kept identical.
    ''' </summary>
    <ComClass()> _
    Public Class PropostaItensColumnNames

        Public Sub New()
        End Sub

        Public ReadOnly Property Empresa_pit() As String
            Get
                Return "Empresa_pit"
            End Get
        End Property
        Public ReadOnly Property NumProp_pit() As String
            Get
                Return "NumProp_pit"
            End Get
        End Property
        Public ReadOnly Property Prod_pit() As String
            Get
                Return "Prod_pit"
            End Get
        End Property
        Public ReadOnly Property NumPer_pit() As String
            Get
                Return "NumPer_pit"
            End Get
        End Property
        Public ReadOnly Property PrecoProd_pit() As String
            Get
                Return "PrecoProd_pit"
            End Get
        End Property
        Public ReadOnly Property Qtde_pit() As String
            Get
                Return "Qtde_pit"
            End Get
        End Property
        Public ReadOnly Property Contrato_pit() As String
            Get
                Return "Contrato_pit"
            End Get
        End Property
        Public ReadOnly Property Item_pit() As String
            Get
                Return "Item_pit"
            End Get
        End Property
        Public ReadOnly Property ValComissaoDir_pit() As String
            Get
                Return "ValComissaoDir_pit"
            End Get
        End Property
        Public ReadOnly Property PorcentComissao_pit() As String
            Get
                Return "PorcentComissao_pit"
            End Get
        End Property
        Public ReadOnly Property UnicoItemDimob_pit() As String
            Get
                Return "UnicoItemDimob_pit"
            End Get
        End Property
    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' These constants are the keys handed to GetField, IsColumnNull and SetColumnNull, so each
        ''' one has to equal the real column name in the table.
        ''' </summary>
        Public Const Empresa_pit As String = "Empresa_pit"
        Public Const NumProp_pit As String = "NumProp_pit"
        Public Const Prod_pit As String = "Prod_pit"
        Public Const NumPer_pit As String = "NumPer_pit"
        Public Const PrecoProd_pit As String = "PrecoProd_pit"
        Public Const Qtde_pit As String = "Qtde_pit"
        Public Const Contrato_pit As String = "Contrato_pit"
        Public Const Item_pit As String = "Item_pit"
        Public Const ValComissaoDir_pit As String = "ValComissaoDir_pit"
        Public Const PorcentComissao_pit As String = "PorcentComissao_pit"
        Public Const UnicoItemDimob_pit As String = "UnicoItemDimob_pit"
    End Class

#Region "ColumnNamesCOM"

    ''' <summary>
    ''' Cache for ColumnNamesCOM; it starts as Nothing and is filled on the first call.
    ''' </summary>
    Private alr As PropostaItensColumnNames
    ''' <summary>
    ''' Creates one PropostaItensColumnNames per entity on first use and returns that same instance
    ''' on every later call.
    ''' </summary>
    Public Overloads Function ColumnNamesCOM() As PropostaItensColumnNames
        If alr Is Nothing Then
            alr = New PropostaItensColumnNames()
        End If
        Return alr
    End Function
#End Region

#Region "Properties"


    ''' <summary>
    ''' Each typed property reads or writes the current row through the base Get/Set helper for its
    ''' .NET type, so a row must be current (for example after a load or AddNew) before these are
    ''' used.
    ''' </summary>
    Public Overridable Property Empresa_pit As Int16

        Get
            ' GetField gets both the cached slot and the column name, and its result is passed to
            ' GetShort to produce the Int16 value.
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_pit, ColumnNames.Empresa_pit))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_pit, ColumnNames.Empresa_pit), Value)
        End Set
    End Property

    Public Overridable Property NumProp_pit As Int32

        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProp_pit, ColumnNames.NumProp_pit))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumProp_pit, ColumnNames.NumProp_pit), Value)
        End Set
    End Property

    Public Overridable Property Prod_pit As Int32

        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Prod_pit, ColumnNames.Prod_pit))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Prod_pit, ColumnNames.Prod_pit), Value)
        End Set
    End Property

    Public Overridable Property NumPer_pit As Int32

        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPer_pit, ColumnNames.NumPer_pit))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumPer_pit, ColumnNames.NumPer_pit), Value)
        End Set
    End Property

    ''' <summary>
    ''' The Double properties use GetDouble and SetDouble, matching the adDouble type of their
    ''' parameters.
    ''' </summary>
    Public Overridable Property PrecoProd_pit As Double

        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PrecoProd_pit, ColumnNames.PrecoProd_pit))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PrecoProd_pit, ColumnNames.PrecoProd_pit), Value)
        End Set
    End Property

    Public Overridable Property Qtde_pit As Double

        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Qtde_pit, ColumnNames.Qtde_pit))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Qtde_pit, ColumnNames.Qtde_pit), Value)
        End Set
    End Property

    Public Overridable Property Contrato_pit As Int32

        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_pit, ColumnNames.Contrato_pit))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_pit, ColumnNames.Contrato_pit), Value)
        End Set
    End Property

    ''' <summary>
    ''' Item_pit is read and written as a String; it is the one field ValidaDadosNotNull checks for
    ''' Nothing before AddNew, Insert or Alter.
    ''' </summary>
    Public Overridable Property Item_pit As String

        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Item_pit, ColumnNames.Item_pit))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Item_pit, ColumnNames.Item_pit), Value)
        End Set
    End Property

    Public Overridable Property ValComissaoDir_pit As Double

        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValComissaoDir_pit, ColumnNames.ValComissaoDir_pit))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValComissaoDir_pit, ColumnNames.ValComissaoDir_pit), Value)
        End Set
    End Property

    Public Overridable Property PorcentComissao_pit As Double

        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcentComissao_pit, ColumnNames.PorcentComissao_pit))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcentComissao_pit, ColumnNames.PorcentComissao_pit), Value)
        End Set
    End Property

    ''' <summary>
    ''' UnicoItemDimob_pit is carried as a Byte, which matches the TinyInt parameter.
    ''' </summary>
    Public Overridable Property UnicoItemDimob_pit As Byte

        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.UnicoItemDimob_pit, ColumnNames.UnicoItemDimob_pit))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.UnicoItemDimob_pit, ColumnNames.UnicoItemDimob_pit), Value)
        End Set
    End Property


#Region "String Properties"

    ''' <summary>
    ''' Each s_ property exposes its column as text. A NULL column reads as String.Empty, and
    ''' assigning String.Empty sets the column to NULL, so the two round-trip: after s_Qtde_pit =
    ''' "", reading s_Qtde_pit gives "".
    ''' </summary>
    Public Overridable Property s_Empresa_pit As String

        Get
            ' IsColumnNull is tested first, so the string conversion is only applied to a column
            ' that holds a value.
            Return If(Me.IsColumnNull(ColumnNames.Empresa_pit), String.Empty, Me.GetShortAsString(Me.GetField(Me.fields.Empresa_pit, ColumnNames.Empresa_pit)))

        End Get
        Set
            ' VB string comparison treats Nothing as equal to String.Empty, so assigning Nothing
            ' here also sets the column to NULL.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Empresa_pit)
            Else
                ' A non-empty text goes through SetShortAsString, and the result is stored through
                ' the typed Empresa_pit setter rather than written to the field directly.
                Me.Empresa_pit = Me.SetShortAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumProp_pit As String

        Get
            Return If(Me.IsColumnNull(ColumnNames.NumProp_pit), String.Empty, Me.GetIntegerAsString(Me.GetField(Me.fields.NumProp_pit, ColumnNames.NumProp_pit)))

        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumProp_pit)
            Else
                Me.NumProp_pit = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Prod_pit As String

        Get
            Return If(Me.IsColumnNull(ColumnNames.Prod_pit), String.Empty, Me.GetIntegerAsString(Me.GetField(Me.fields.Prod_pit, ColumnNames.Prod_pit)))

        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Prod_pit)
            Else
                Me.Prod_pit = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumPer_pit As String

        Get
            Return If(Me.IsColumnNull(ColumnNames.NumPer_pit), String.Empty, Me.GetIntegerAsString(Me.GetField(Me.fields.NumPer_pit, ColumnNames.NumPer_pit)))

        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumPer_pit)
            Else
                Me.NumPer_pit = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The text is converted by SetDoubleAsString before it reaches the Double property; the
    ''' parsing rules are those of that base helper.
    ''' </summary>
    Public Overridable Property s_PrecoProd_pit As String

        Get
            Return If(Me.IsColumnNull(ColumnNames.PrecoProd_pit), String.Empty, Me.GetDoubleAsString(Me.GetField(Me.fields.PrecoProd_pit, ColumnNames.PrecoProd_pit)))

        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PrecoProd_pit)
            Else
                Me.PrecoProd_pit = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Qtde_pit As String

        Get
            Return If(Me.IsColumnNull(ColumnNames.Qtde_pit), String.Empty, Me.GetDoubleAsString(Me.GetField(Me.fields.Qtde_pit, ColumnNames.Qtde_pit)))

        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Qtde_pit)
            Else
                Me.Qtde_pit = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Contrato_pit As String

        Get
            Return If(Me.IsColumnNull(ColumnNames.Contrato_pit), String.Empty, Me.GetIntegerAsString(Me.GetField(Me.fields.Contrato_pit, ColumnNames.Contrato_pit)))

        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Contrato_pit)
            Else
                Me.Contrato_pit = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Through this property an empty text becomes NULL, so storing an empty string in Item_pit
    ''' requires the typed Item_pit setter.
    ''' </summary>
    Public Overridable Property s_Item_pit As String

        Get
            Return If(Me.IsColumnNull(ColumnNames.Item_pit), String.Empty, Me.GetStringAsString(Me.GetField(Me.fields.Item_pit, ColumnNames.Item_pit)))

        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Item_pit)
            Else
                Me.Item_pit = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_ValComissaoDir_pit As String

        Get
            Return If(Me.IsColumnNull(ColumnNames.ValComissaoDir_pit), String.Empty, Me.GetDoubleAsString(Me.GetField(Me.fields.ValComissaoDir_pit, ColumnNames.ValComissaoDir_pit)))

        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValComissaoDir_pit)
            Else
                Me.ValComissaoDir_pit = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_PorcentComissao_pit As String

        Get
            Return If(Me.IsColumnNull(ColumnNames.PorcentComissao_pit), String.Empty, Me.GetDoubleAsString(Me.GetField(Me.fields.PorcentComissao_pit, ColumnNames.PorcentComissao_pit)))

        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PorcentComissao_pit)
            Else
                Me.PorcentComissao_pit = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same null-to-empty mapping as the others, with SetByteAsString converting a non-empty text
    ''' to the Byte column.
    ''' </summary>
    Public Overridable Property s_UnicoItemDimob_pit As String

        Get
            Return If(Me.IsColumnNull(ColumnNames.UnicoItemDimob_pit), String.Empty, Me.GetByteAsString(Me.GetField(Me.fields.UnicoItemDimob_pit, ColumnNames.UnicoItemDimob_pit)))

        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UnicoItemDimob_pit)
            Else
                Me.UnicoItemDimob_pit = Me.SetByteAsString(value)
            End If
        End Set
    End Property

#End Region
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on this table for the entity's Query. Each column property registers
    ''' one condition on its first read and caches it, so reading Where.Prod_pit twice still yields
    ''' a single condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so that conditions can be registered on its Query under its
        ''' QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause. Unlike the cached column properties, each read of a
        ''' TearOff column property registers a fresh condition, so reading TearOff.Qtde_pit twice
        ''' adds two separate conditions on Qtde_pit.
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
        ''' The first read goes through TearOff, which both creates and registers the condition;
        ''' later reads return that cached object without registering anything.
        ''' </summary>
        Public ReadOnly Property Empresa_pit() As WhereParameter
            Get
                If Me._Empresa_pit_W Is Nothing Then
                    Me._Empresa_pit_W = TearOff.Empresa_pit
                End If
                Return Me._Empresa_pit_W
            End Get
        End Property

        Public ReadOnly Property NumProp_pit() As WhereParameter
            Get
                If Me._NumProp_pit_W Is Nothing Then
                    Me._NumProp_pit_W = TearOff.NumProp_pit
                End If
                Return Me._NumProp_pit_W
            End Get
        End Property

        Public ReadOnly Property Prod_pit() As WhereParameter
            Get
                If Me._Prod_pit_W Is Nothing Then
                    Me._Prod_pit_W = TearOff.Prod_pit
                End If
                Return Me._Prod_pit_W
            End Get
        End Property

        Public ReadOnly Property NumPer_pit() As WhereParameter
            Get
                If Me._NumPer_pit_W Is Nothing Then
                    Me._NumPer_pit_W = TearOff.NumPer_pit
                End If
                Return Me._NumPer_pit_W
            End Get
        End Property

        Public ReadOnly Property PrecoProd_pit() As WhereParameter
            Get
                If Me._PrecoProd_pit_W Is Nothing Then
                    Me._PrecoProd_pit_W = TearOff.PrecoProd_pit
                End If
                Return Me._PrecoProd_pit_W
            End Get
        End Property

        Public ReadOnly Property Qtde_pit() As WhereParameter
            Get
                If Me._Qtde_pit_W Is Nothing Then
                    Me._Qtde_pit_W = TearOff.Qtde_pit
                End If
                Return Me._Qtde_pit_W
            End Get
        End Property

        Public ReadOnly Property Contrato_pit() As WhereParameter
            Get
                If Me._Contrato_pit_W Is Nothing Then
                    Me._Contrato_pit_W = TearOff.Contrato_pit
                End If
                Return Me._Contrato_pit_W
            End Get
        End Property

        Public ReadOnly Property Item_pit() As WhereParameter
            Get
                If Me._Item_pit_W Is Nothing Then
                    Me._Item_pit_W = TearOff.Item_pit
                End If
                Return Me._Item_pit_W
            End Get
        End Property

        Public ReadOnly Property ValComissaoDir_pit() As WhereParameter
            Get
                If Me._ValComissaoDir_pit_W Is Nothing Then
                    Me._ValComissaoDir_pit_W = TearOff.ValComissaoDir_pit
                End If
                Return Me._ValComissaoDir_pit_W
            End Get
        End Property

        Public ReadOnly Property PorcentComissao_pit() As WhereParameter
            Get
                If Me._PorcentComissao_pit_W Is Nothing Then
                    Me._PorcentComissao_pit_W = TearOff.PorcentComissao_pit
                End If
                Return Me._PorcentComissao_pit_W
            End Get
        End Property

        Public ReadOnly Property UnicoItemDimob_pit() As WhereParameter
            Get
                If Me._UnicoItemDimob_pit_W Is Nothing Then
                    Me._UnicoItemDimob_pit_W = TearOff.UnicoItemDimob_pit
                End If
                Return Me._UnicoItemDimob_pit_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached conditions and then flushes the Query's where list. Clearing only the
        ''' cache would leave the old conditions in the Query, and the next read would add a second
        ''' one beside them.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Empresa_pit_W = Nothing
            Me._NumProp_pit_W = Nothing
            Me._Prod_pit_W = Nothing
            Me._NumPer_pit_W = Nothing
            Me._PrecoProd_pit_W = Nothing
            Me._Qtde_pit_W = Nothing
            Me._Contrato_pit_W = Nothing
            Me._Item_pit_W = Nothing
            Me._ValComissaoDir_pit_W = Nothing
            Me._PorcentComissao_pit_W = Nothing
            Me._UnicoItemDimob_pit_W = Nothing
            ' Conditions obtained through TearOff are not cached here, but they live in the Query,
            ' so this flush also removes them.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One cached condition per column, filled lazily by the column properties and cleared by
        ''' WhereClauseReset.
        ''' </summary>
        Private _Empresa_pit_W As WhereParameter = Nothing
        Private _NumProp_pit_W As WhereParameter = Nothing
        Private _Prod_pit_W As WhereParameter = Nothing
        Private _NumPer_pit_W As WhereParameter = Nothing
        Private _PrecoProd_pit_W As WhereParameter = Nothing
        Private _Qtde_pit_W As WhereParameter = Nothing
        Private _Contrato_pit_W As WhereParameter = Nothing
        Private _Item_pit_W As WhereParameter = Nothing
        Private _ValComissaoDir_pit_W As WhereParameter = Nothing
        Private _PorcentComissao_pit_W As WhereParameter = Nothing
        Private _UnicoItemDimob_pit_W As WhereParameter = Nothing

        ''' <summary>
        ''' Reached from TearOffWhereParameter through _clause._entity, since a nested class can
        ''' read its container's private fields.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Each property creates a new condition with the Equal operand and registers it
        ''' immediately, returning it so the caller can set its value or change its operand.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_pit() As WhereParameter
                Get
                    ' The column name is given without "@", while the Parameter object carries the
                    ' "@"-prefixed name from the Parameters class.
                    Dim where As WhereParameter = New WhereParameter("Empresa_pit", Parameters.Empresa_pit, WhereParameter.Operand.Equal)
                    ' The condition is registered under the entity's QuerySource, "PropostaItens"
                    ' as set in the constructor.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProp_pit() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumProp_pit", Parameters.NumProp_pit, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_pit() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Prod_pit", Parameters.Prod_pit, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPer_pit() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumPer_pit", Parameters.NumPer_pit, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PrecoProd_pit() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PrecoProd_pit", Parameters.PrecoProd_pit, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_pit() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Qtde_pit", Parameters.Qtde_pit, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_pit() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Contrato_pit", Parameters.Contrato_pit, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_pit() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Item_pit", Parameters.Item_pit, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValComissaoDir_pit() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValComissaoDir_pit", Parameters.ValComissaoDir_pit, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentComissao_pit() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcentComissao_pit", Parameters.PorcentComissao_pit, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UnicoItemDimob_pit() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UnicoItemDimob_pit", Parameters.UnicoItemDimob_pit, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first access; conditions accumulate on it until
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
    ''' Works like WhereClause but registers aggregate parameters; each column property creates and
    ''' registers one parameter on its first read and then returns the cached object.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' As with WhereClause.TearOff, every read of a column property here adds a new aggregate
        ''' parameter, which allows more than one aggregate on the same column.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The backing fields end in _W, like those of WhereClause, but they hold
        ''' AggregateParameter objects.
        ''' </summary>
        Public ReadOnly Property Empresa_pit() As AggregateParameter
            Get
                If Me._Empresa_pit_W Is Nothing Then
                    Me._Empresa_pit_W = TearOff.Empresa_pit
                End If
                Return Me._Empresa_pit_W
            End Get
        End Property

        Public ReadOnly Property NumProp_pit() As AggregateParameter
            Get
                If Me._NumProp_pit_W Is Nothing Then
                    Me._NumProp_pit_W = TearOff.NumProp_pit
                End If
                Return Me._NumProp_pit_W
            End Get
        End Property

        Public ReadOnly Property Prod_pit() As AggregateParameter
            Get
                If Me._Prod_pit_W Is Nothing Then
                    Me._Prod_pit_W = TearOff.Prod_pit
                End If
                Return Me._Prod_pit_W
            End Get
        End Property

        Public ReadOnly Property NumPer_pit() As AggregateParameter
            Get
                If Me._NumPer_pit_W Is Nothing Then
                    Me._NumPer_pit_W = TearOff.NumPer_pit
                End If
                Return Me._NumPer_pit_W
            End Get
        End Property

        Public ReadOnly Property PrecoProd_pit() As AggregateParameter
            Get
                If Me._PrecoProd_pit_W Is Nothing Then
                    Me._PrecoProd_pit_W = TearOff.PrecoProd_pit
                End If
                Return Me._PrecoProd_pit_W
            End Get
        End Property

        Public ReadOnly Property Qtde_pit() As AggregateParameter
            Get
                If Me._Qtde_pit_W Is Nothing Then
                    Me._Qtde_pit_W = TearOff.Qtde_pit
                End If
                Return Me._Qtde_pit_W
            End Get
        End Property

        Public ReadOnly Property Contrato_pit() As AggregateParameter
            Get
                If Me._Contrato_pit_W Is Nothing Then
                    Me._Contrato_pit_W = TearOff.Contrato_pit
                End If
                Return Me._Contrato_pit_W
            End Get
        End Property

        Public ReadOnly Property Item_pit() As AggregateParameter
            Get
                If Me._Item_pit_W Is Nothing Then
                    Me._Item_pit_W = TearOff.Item_pit
                End If
                Return Me._Item_pit_W
            End Get
        End Property

        Public ReadOnly Property ValComissaoDir_pit() As AggregateParameter
            Get
                If Me._ValComissaoDir_pit_W Is Nothing Then
                    Me._ValComissaoDir_pit_W = TearOff.ValComissaoDir_pit
                End If
                Return Me._ValComissaoDir_pit_W
            End Get
        End Property

        Public ReadOnly Property PorcentComissao_pit() As AggregateParameter
            Get
                If Me._PorcentComissao_pit_W Is Nothing Then
                    Me._PorcentComissao_pit_W = TearOff.PorcentComissao_pit
                End If
                Return Me._PorcentComissao_pit_W
            End Get
        End Property

        Public ReadOnly Property UnicoItemDimob_pit() As AggregateParameter
            Get
                If Me._UnicoItemDimob_pit_W Is Nothing Then
                    Me._UnicoItemDimob_pit_W = TearOff.UnicoItemDimob_pit
                End If
                Return Me._UnicoItemDimob_pit_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached aggregates and flushes them from the Query, in that order, so a later
        ''' read starts again from an empty list.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Empresa_pit_W = Nothing
            Me._NumProp_pit_W = Nothing
            Me._Prod_pit_W = Nothing
            Me._NumPer_pit_W = Nothing
            Me._PrecoProd_pit_W = Nothing
            Me._Qtde_pit_W = Nothing
            Me._Contrato_pit_W = Nothing
            Me._Item_pit_W = Nothing
            Me._ValComissaoDir_pit_W = Nothing
            Me._PorcentComissao_pit_W = Nothing
            Me._UnicoItemDimob_pit_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Empresa_pit_W As AggregateParameter = Nothing
        Private _NumProp_pit_W As AggregateParameter = Nothing
        Private _Prod_pit_W As AggregateParameter = Nothing
        Private _NumPer_pit_W As AggregateParameter = Nothing
        Private _PrecoProd_pit_W As AggregateParameter = Nothing
        Private _Qtde_pit_W As AggregateParameter = Nothing
        Private _Contrato_pit_W As AggregateParameter = Nothing
        Private _Item_pit_W As AggregateParameter = Nothing
        Private _ValComissaoDir_pit_W As AggregateParameter = Nothing
        Private _PorcentComissao_pit_W As AggregateParameter = Nothing
        Private _UnicoItemDimob_pit_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Each property creates an AggregateParameter for its column and registers it with the
        ''' Query; no QuerySource is passed, unlike the where conditions.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_pit() As AggregateParameter
                Get
                    ' The local is named where, but it holds an AggregateParameter.
                    Dim where As AggregateParameter = New AggregateParameter("Empresa_pit", Parameters.Empresa_pit)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProp_pit() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumProp_pit", Parameters.NumProp_pit)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_pit() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Prod_pit", Parameters.Prod_pit)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPer_pit() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumPer_pit", Parameters.NumPer_pit)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PrecoProd_pit() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PrecoProd_pit", Parameters.PrecoProd_pit)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_pit() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Qtde_pit", Parameters.Qtde_pit)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_pit() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Contrato_pit", Parameters.Contrato_pit)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_pit() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Item_pit", Parameters.Item_pit)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValComissaoDir_pit() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValComissaoDir_pit", Parameters.ValComissaoDir_pit)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentComissao_pit() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcentComissao_pit", Parameters.PorcentComissao_pit)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UnicoItemDimob_pit() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UnicoItemDimob_pit", Parameters.UnicoItemDimob_pit)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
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
    Private _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' Builds a positional INSERT covering every column. The column list and the "?" markers come
    ''' from one loop over the same parameter collection, so their order always matches, which ADO
    ''' needs because "?" markers are bound by position.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sqlStr As New StringBuilder()
        Dim sqlParameters As New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' CreateParameters appends all eleven parameters, so the loop below never sees an empty
        ' collection and the Length - 1 trims below stay valid.
        CreateParameters(cmd)

        For Each p As UAUADODB.Parameter In cmd.Parameters
            sqlStr.Append("[")
            ' The column name is taken from the parameter name with "@" removed, so "@Qtde_pit"
            ' becomes "[Qtde_pit]".
            sqlStr.Append(p.Name.Replace("@", ""))
            sqlStr.Append("],")

            sqlParameters.Append("?,")
        Next
        ' Both builders end in a trailing comma, which ToString(0, Length - 1) drops. With the
        ' eleven parameters the text reads INSERT INTO [PropostaItens]
        ' ([Empresa_pit],[NumProp_pit],...,[UnicoItemDimob_pit]) VALUES (?,?,?,?,?,?,?,?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlStr.ToString(0, sqlStr.Length - 1), sqlParameters.ToString(0, sqlParameters.Length - 1))
        Return cmd

    End Function

    ''' <summary>
    ''' Appends the same eleven parameters as the insert, and GetSQLUpdate in the base class builds
    ''' the statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Deletes one row by key. Only the four key parameters are appended, because the statement
    ''' needs nothing else.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlStr As New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The parameters are appended in the order Empresa, NumProp, Prod, NumPer, the same order
        ' LoadByPrimaryKey uses.
        cmd.Parameters.Append(Parameters.Empresa_pit)
        cmd.Parameters.Append(Parameters.NumProp_pit)
        cmd.Parameters.Append(Parameters.Prod_pit)
        cmd.Parameters.Append(Parameters.NumPer_pit)

        ' The text starts with the declaration that CriaDeclaracaoParametros builds from the
        ' command's parameters, so that the DELETE can refer to them.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The WHERE condition comes from the base GetWherePrimaryKey, the same call
        ' LoadByPrimaryKey uses.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The append order fixes the column order of the INSERT text and the parameter order handed to
    ''' GetSQLUpdate. A new column needs an entry here, in Parameters, in ColumnNames and in
    ''' MyFields.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Empresa_pit)
        cmd.Parameters.Append(Parameters.NumProp_pit)
        cmd.Parameters.Append(Parameters.Prod_pit)
        cmd.Parameters.Append(Parameters.NumPer_pit)
        cmd.Parameters.Append(Parameters.PrecoProd_pit)
        cmd.Parameters.Append(Parameters.Qtde_pit)
        cmd.Parameters.Append(Parameters.Contrato_pit)
        cmd.Parameters.Append(Parameters.Item_pit)
        cmd.Parameters.Append(Parameters.ValComissaoDir_pit)
        cmd.Parameters.Append(Parameters.PorcentComissao_pit)
        cmd.Parameters.Append(Parameters.UnicoItemDimob_pit)
    End Sub

#Region "Where Properties"

    ''' <summary>
    ''' Returns the four key column names, with NumPer_pit listed second here, unlike the parameter
    ''' order used by LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Empresa_pit, ColumnNames.NumPer_pit, ColumnNames.NumProp_pit, ColumnNames.Prod_pit}

    End Function

#End Region

#Region "Criteria Methods"

    ''' <summary>
    ''' Positions the cursor by zero-based index. For example, Index 2 rewinds and moves forward
    ''' twice, landing on the third row. Index 0 or any negative value lands on the first row.
    ''' An Index of RowCount or more moves forward RowCount - 1 times, to the last row.
    ''' The cost grows with Index because each call restarts from the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)
        ' With RowCount 0, any Index that is 0 or more lands here. The loop runs from 0 to -2, so
        ' it makes no moves and only Rewind happens.
        If Index >= RowCount Then
            Me.Rewind()
            For i As Integer = 0 To RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If
        ' Reached only when 0 < RowCount, so a negative Index always comes here, even though Index
        ' - 1 would make the loop below empty anyway.
        If Index <= 0 Then
            Me.Rewind()
            Return
        End If

        Me.Rewind()
        ' For Index 3 and RowCount 10, the loop runs for i = 0, 1 and 2, moving forward three
        ' times to the fourth row.
        For i As Integer = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub

#End Region

#Region "Joins"
    ''' <summary>
    ''' Created on the first read of Joins and then kept for the life of the entity.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Returns one JoinsProxy per entity, which is handed to the Query once when it is created.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy

        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                ' SetJoins is called only on the first access, so later reads hand out the same
                ' proxy the Query already holds.
                Me.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get

    End Property

#Region "Manutencao"

    ''' <summary>
    ''' The Try/Catch rethrows with a bare Throw, so any exception from ValidaDadosNotNull reaches
    ''' the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPropostaItensInfo As PropostaItensInfo)
        Try
            ValidaDadosNotNull(objPropostaItensInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_pit As Int16, ByVal NumPer_pit As Int32, ByVal NumProp_pit As Int32, ByVal Prod_pit As Int32)
    End Sub

    ''' <summary>
    ''' Gathers the names of required fields that are missing into a comma-terminated list and
    ''' throws one ExceptionValoresInvalidos naming all of them.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPropostaItensInfo As PropostaItensInfo)
        Dim camposInvalidos As String = ""
        Try
            ' Item_pit is the only field checked; a missing value adds "Item_pit," to the list.
            If objPropostaItensInfo.Item_pit Is Nothing Then
                camposInvalidos &= "Item_pit,"
            End If
            ' The exception is thrown only when at least one name was collected; its first
            ' argument is an empty string and its second is the list, trailing comma included.
            If camposInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", camposInvalidos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies a PropostaItensInfo into the loaded rows as an in-memory upsert. If a row with the
    ''' same key is already loaded it is overwritten; otherwise a new row is appended.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPropostaItensInfo As PropostaItensInfo)
        Try
            ValidaDados(objPropostaItensInfo)
            ' With no rows loaded there is nothing to search, so a new row is added right away.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objPropostaItensInfo)
                ' FindByPrimaryKey leaves the view at EOF when no row matches, and only then is a
                ' row added. If a row matches, it stays current and is overwritten by the
                ' assignments below.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' All eleven columns are assigned, key columns included, so a reused row keeps its key
            ' and a new row gets its full key.
            Me.Empresa_pit = objPropostaItensInfo.Empresa_pit
            Me.NumProp_pit = objPropostaItensInfo.NumProp_pit
            Me.Prod_pit = objPropostaItensInfo.Prod_pit
            Me.NumPer_pit = objPropostaItensInfo.NumPer_pit
            Me.PrecoProd_pit = objPropostaItensInfo.PrecoProd_pit
            Me.Qtde_pit = objPropostaItensInfo.Qtde_pit
            Me.Contrato_pit = objPropostaItensInfo.Contrato_pit
            Me.Item_pit = objPropostaItensInfo.Item_pit
            Me.ValComissaoDir_pit = objPropostaItensInfo.ValComissaoDir_pit
            Me.PorcentComissao_pit = objPropostaItensInfo.PorcentComissao_pit
            Me.UnicoItemDimob_pit = objPropostaItensInfo.UnicoItemDimob_pit
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the Info first, so a missing Item_pit throws before the base Insert is reached.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objPropostaItensInfo As PropostaItensInfo)
        Try
            ValidaDados(objPropostaItensInfo)
            MyBase.Insert(objPropostaItensInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert, then the base Alter writes the Info.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objPropostaItensInfo As PropostaItensInfo)
        Try
            ValidaDados(objPropostaItensInfo)
            MyBase.Alter(objPropostaItensInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload: builds a PropostaItensInfo holding only the four key fields and
    ''' delegates to Delete(PropostaItensInfo).
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_pit As Int16, ByVal NumPer_pit As Int32, ByVal NumProp_pit As Int32, ByVal Prod_pit As Int32)
        Try
            ValidaDELETE(Empresa_pit, NumPer_pit, NumProp_pit, Prod_pit)
            ' The non-key fields stay at their defaults; the delegated Delete reads only the key
            ' fields.
            Dim objPropostaItensInfo As New PropostaItensInfo()
            objPropostaItensInfo.Empresa_pit = Empresa_pit
            objPropostaItensInfo.NumProp_pit = NumProp_pit
            objPropostaItensInfo.Prod_pit = Prod_pit
            objPropostaItensInfo.NumPer_pit = NumPer_pit
            Delete(objPropostaItensInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row by key through the base, then removes the same row from the loaded recordset
    ''' if it is there, without losing the caller's position or filter.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objPropostaItensInfo As PropostaItensInfo)
        Dim objPropostaItens As New PropostaItens()
        Try
            ValidaDELETE(objPropostaItensInfo.Empresa_pit, objPropostaItensInfo.NumPer_pit, objPropostaItensInfo.NumProp_pit, objPropostaItensInfo.Prod_pit)
            ' The base Delete runs first, and the local recordset is adjusted only after it
            ' returns, so a throw here leaves the loaded rows untouched.
            MyBase.Delete(objPropostaItensInfo)
            ' With no rows loaded there is no local copy to remove, so the search and the position
            ' save are skipped.
            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor and may change the filter, so the current
                ' state is saved first and restored after the local delete.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A separate key-only Info is built for the search, so only the four key fields
                ' take part in it.
                Dim objChave As New PropostaItensInfo()
                objChave.Empresa_pit = objPropostaItensInfo.Empresa_pit
                objChave.NumProp_pit = objPropostaItensInfo.NumProp_pit
                objChave.Prod_pit = objPropostaItensInfo.Prod_pit
                objChave.NumPer_pit = objPropostaItensInfo.NumPer_pit
                MyBase.FindByPrimaryKey(objChave)
                ' EOF after the search means the row was not loaded locally, and nothing more is
                ' removed.
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' The deletion is accepted for the current row only, so other pending changes
                    ' in the recordset are left as they are.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a row was found, so the caller's position and filter are
                ' always restored on this path.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As PropostaItensInfo
        Dim objPropostaItensInfo As New PropostaItensInfo()
        ' Fields are copied only when there is a current row, that is, when the recordset is
        ' at neither BOF nor EOF. Otherwise a default PropostaItensInfo is returned rather
        ' than Nothing.
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
            ' Each value is read through the typed property of the current row, so the Info
            ' reflects the row the cursor is on.
            objPropostaItensInfo.Empresa_pit = Me.Empresa_pit
            objPropostaItensInfo.NumProp_pit = Me.NumProp_pit
            objPropostaItensInfo.Prod_pit = Me.Prod_pit
            objPropostaItensInfo.NumPer_pit = Me.NumPer_pit
            objPropostaItensInfo.PrecoProd_pit = Me.PrecoProd_pit
            objPropostaItensInfo.Qtde_pit = Me.Qtde_pit
            objPropostaItensInfo.Contrato_pit = Me.Contrato_pit
            objPropostaItensInfo.Item_pit = Me.Item_pit
            objPropostaItensInfo.ValComissaoDir_pit = Me.ValComissaoDir_pit
            objPropostaItensInfo.PorcentComissao_pit = Me.PorcentComissao_pit
            objPropostaItensInfo.UnicoItemDimob_pit = Me.UnicoItemDimob_pit
        End If
        Return objPropostaItensInfo
    End Function

#End Region

    ''' <summary>
    ''' Wraps one JoinParameter from the entity's JoinsProxy and gives typed access to its join
    ''' conditions and result columns. Its cached condition fields belong to this wrapper only.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' TearOffJoinParameter is built on the wrapped JoinParameter itself, not on this
        ''' JoinClause, so conditions it creates live in the shared JoinConditions dictionary.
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
        ''' Adds a column of the joined table to the result; ClearResultColumn removes all such
        ''' columns again.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every join condition from the JoinParameter, including those created through
        ''' the TearOff properties. The cached fields of this JoinClause are also set back to
        ''' Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_pit_J = Nothing
            Me._NumProp_pit_J = Nothing
            Me._Prod_pit_J = Nothing
            Me._NumPer_pit_J = Nothing
            Me._PrecoProd_pit_J = Nothing
            Me._Qtde_pit_J = Nothing
            Me._Contrato_pit_J = Nothing
            Me._Item_pit_J = Nothing
            Me._ValComissaoDir_pit_J = Nothing
            Me._PorcentComissao_pit_J = Nothing
            Me._UnicoItemDimob_pit_J = Nothing
        End Sub

        ''' <summary>
        ''' Registers or reuses a condition on the given source column. A new condition is
        ''' created with the given operand.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            ' With FromJoinClause Nothing and a parameter named "@Prod_pit", the key is Prod_pit.
            ' With a clause whose JoinedAlias is X, it becomes [X].[Prod_pit]. The bare form
            ' matches the keys the TearOff properties use, so both paths share one condition.
            Dim fromcolumn As String = If(FromJoinClause Is Nothing, ColumnParameter.Name.Replace("@", ""), "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]")
            Dim jc As JoinCondition

            ' When the key already exists, the stored condition is returned as it is and the
            ' Operand argument is ignored.
            If Me._joinparameter.JoinConditions.ContainsKey(fromcolumn) Then
                jc = Me._joinparameter.JoinConditions(fromcolumn)
            Else
                ' A new condition is given an empty third argument, False, and Nothing for the
                ' last two arguments, whereas the TearOff properties pass "PropostaItens" as the
                ' last one.
                jc = New JoinCondition(fromcolumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function

        ''' <summary>
        ''' The first read fetches or creates the condition through TearOff; later reads on this
        ''' same JoinClause return the cached object.
        ''' </summary>
        Public ReadOnly Property Empresa_pit() As JoinCondition
            Get
                If Me._Empresa_pit_J Is Nothing Then
                    Me._Empresa_pit_J = TearOff.Empresa_pit
                End If
                Return Me._Empresa_pit_J
            End Get
        End Property

        Public ReadOnly Property NumProp_pit() As JoinCondition
            Get
                If Me._NumProp_pit_J Is Nothing Then
                    Me._NumProp_pit_J = TearOff.NumProp_pit
                End If
                Return Me._NumProp_pit_J
            End Get
        End Property

        Public ReadOnly Property Prod_pit() As JoinCondition
            Get
                If Me._Prod_pit_J Is Nothing Then
                    Me._Prod_pit_J = TearOff.Prod_pit
                End If
                Return Me._Prod_pit_J
            End Get
        End Property

        Public ReadOnly Property NumPer_pit() As JoinCondition
            Get
                If Me._NumPer_pit_J Is Nothing Then
                    Me._NumPer_pit_J = TearOff.NumPer_pit
                End If
                Return Me._NumPer_pit_J
            End Get
        End Property

        Public ReadOnly Property PrecoProd_pit() As JoinCondition
            Get
                If Me._PrecoProd_pit_J Is Nothing Then
                    Me._PrecoProd_pit_J = TearOff.PrecoProd_pit
                End If
                Return Me._PrecoProd_pit_J
            End Get
        End Property

        Public ReadOnly Property Qtde_pit() As JoinCondition
            Get
                If Me._Qtde_pit_J Is Nothing Then
                    Me._Qtde_pit_J = TearOff.Qtde_pit
                End If
                Return Me._Qtde_pit_J
            End Get
        End Property

        Public ReadOnly Property Contrato_pit() As JoinCondition
            Get
                If Me._Contrato_pit_J Is Nothing Then
                    Me._Contrato_pit_J = TearOff.Contrato_pit
                End If
                Return Me._Contrato_pit_J
            End Get
        End Property

        Public ReadOnly Property Item_pit() As JoinCondition
            Get
                If Me._Item_pit_J Is Nothing Then
                    Me._Item_pit_J = TearOff.Item_pit
                End If
                Return Me._Item_pit_J
            End Get
        End Property

        Public ReadOnly Property ValComissaoDir_pit() As JoinCondition
            Get
                If Me._ValComissaoDir_pit_J Is Nothing Then
                    Me._ValComissaoDir_pit_J = TearOff.ValComissaoDir_pit
                End If
                Return Me._ValComissaoDir_pit_J
            End Get
        End Property

        Public ReadOnly Property PorcentComissao_pit() As JoinCondition
            Get
                If Me._PorcentComissao_pit_J Is Nothing Then
                    Me._PorcentComissao_pit_J = TearOff.PorcentComissao_pit
                End If
                Return Me._PorcentComissao_pit_J
            End Get
        End Property

        Public ReadOnly Property UnicoItemDimob_pit() As JoinCondition
            Get
                If Me._UnicoItemDimob_pit_J Is Nothing Then
                    Me._UnicoItemDimob_pit_J = TearOff.UnicoItemDimob_pit
                End If
                Return Me._UnicoItemDimob_pit_J
            End Get
        End Property


        ''' <summary>
        ''' These caches belong to one JoinClause. JoinsProxy returns a new JoinClause on every
        ''' lookup, so a second lookup starts with empty caches, and TearOff then finds the existing
        ''' conditions by key.
        ''' </summary>
        Private _Empresa_pit_J As JoinCondition = Nothing
        Private _NumProp_pit_J As JoinCondition = Nothing
        Private _Prod_pit_J As JoinCondition = Nothing
        Private _NumPer_pit_J As JoinCondition = Nothing
        Private _PrecoProd_pit_J As JoinCondition = Nothing
        Private _Qtde_pit_J As JoinCondition = Nothing
        Private _Contrato_pit_J As JoinCondition = Nothing
        Private _Item_pit_J As JoinCondition = Nothing
        Private _ValComissaoDir_pit_J As JoinCondition = Nothing
        Private _PorcentComissao_pit_J As JoinCondition = Nothing
        Private _UnicoItemDimob_pit_J As JoinCondition = Nothing
        ''' <summary>
        ''' The wrapped JoinParameter owns the JoinConditions dictionary, which both
        ''' AddJoinCondition and the TearOff properties read and fill.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Each property returns the existing condition keyed by its bare column name, or creates
        ''' one with the Equal operand, tagged "PropostaItens", and adds it. Repeated reads
        ''' therefore never add duplicates, unlike the where and aggregate tear-offs.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_pit() As JoinCondition
                Get
                    ' The key is the bare column name, the same key AddJoinCondition uses when
                    ' FromJoinClause is Nothing.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_pit") Then
                        Return Me._clause.JoinConditions("Empresa_pit")
                    Else
                        ' The condition is passed to the JoinParameter's own AddJoinCondition,
                        ' which fills the dictionary that the ContainsKey check above reads.
                        Dim jc As JoinCondition = New JoinCondition("Empresa_pit", Parameters.Empresa_pit, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaItens")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property NumProp_pit() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumProp_pit") Then
                        Return Me._clause.JoinConditions("NumProp_pit")
                    Else
                        Dim jc As JoinCondition = New JoinCondition("NumProp_pit", Parameters.NumProp_pit, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaItens")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property Prod_pit() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Prod_pit") Then
                        Return Me._clause.JoinConditions("Prod_pit")
                    Else
                        Dim jc As JoinCondition = New JoinCondition("Prod_pit", Parameters.Prod_pit, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaItens")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property NumPer_pit() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumPer_pit") Then
                        Return Me._clause.JoinConditions("NumPer_pit")
                    Else
                        Dim jc As JoinCondition = New JoinCondition("NumPer_pit", Parameters.NumPer_pit, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaItens")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property PrecoProd_pit() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PrecoProd_pit") Then
                        Return Me._clause.JoinConditions("PrecoProd_pit")
                    Else
                        Dim jc As JoinCondition = New JoinCondition("PrecoProd_pit", Parameters.PrecoProd_pit, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaItens")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property Qtde_pit() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Qtde_pit") Then
                        Return Me._clause.JoinConditions("Qtde_pit")
                    Else
                        Dim jc As JoinCondition = New JoinCondition("Qtde_pit", Parameters.Qtde_pit, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaItens")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property Contrato_pit() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Contrato_pit") Then
                        Return Me._clause.JoinConditions("Contrato_pit")
                    Else
                        Dim jc As JoinCondition = New JoinCondition("Contrato_pit", Parameters.Contrato_pit, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaItens")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property Item_pit() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Item_pit") Then
                        Return Me._clause.JoinConditions("Item_pit")
                    Else
                        Dim jc As JoinCondition = New JoinCondition("Item_pit", Parameters.Item_pit, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaItens")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property ValComissaoDir_pit() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValComissaoDir_pit") Then
                        Return Me._clause.JoinConditions("ValComissaoDir_pit")
                    Else
                        Dim jc As JoinCondition = New JoinCondition("ValComissaoDir_pit", Parameters.ValComissaoDir_pit, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaItens")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcentComissao_pit() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PorcentComissao_pit") Then
                        Return Me._clause.JoinConditions("PorcentComissao_pit")
                    Else
                        Dim jc As JoinCondition = New JoinCondition("PorcentComissao_pit", Parameters.PorcentComissao_pit, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaItens")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

            Public ReadOnly Property UnicoItemDimob_pit() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("UnicoItemDimob_pit") Then
                        Return Me._clause.JoinConditions("UnicoItemDimob_pit")
                    Else
                        Dim jc As JoinCondition = New JoinCondition("UnicoItemDimob_pit", Parameters.UnicoItemDimob_pit, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaItens")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
    End Class


    ''' <summary>
    ''' The Joins collection of the entity, kept in the base ListJoinsParameter and handed to the
    ''' Query once by the Joins property.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Looks up a join by its alias and wraps it in a new JoinClause on every call, so two
        ''' lookups of the same alias give different wrappers over the same JoinParameter.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause

            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An unknown alias yields Nothing rather than an exception, so callers must
                    ' check the result before using it.
                    Return Nothing
                End If
            End Get
        End Property
    End Class


#End Region

End Class
