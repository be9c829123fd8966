' Maps the TranspSi table onto an ADO-backed entity built on SqlClientEntity. Typed and
' string-form properties read and write the current row, and LoadAll and LoadByPrimaryKey fill the
' row set. GetInsertCommand, GetUpdateCommand and GetDeleteCommand give the base class the
' parameterized SQL it runs when saving. Query building goes through the nested Where, Aggregate
' and Joins helpers, which register parameters on the entity's Query object and cache them per
' column until reset. The TranspSiInfo methods validate a data object, then copy it into the row
' set or pass it to the base class, and all of them treat Num_TransSi as the single key and
' identity column.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so code works with a concrete subclass. The TranspSi type created in
''' Delete is one such subclass. The column set here is repeated in ColumnNames, Parameters,
''' MyFields, the typed and string properties, the three clause helpers, CreateParameters and the
''' TranspSiInfo copy code, so adding or renaming a column means editing every one of those lists.
''' </summary>
Public MustInherit Class _TranspSi
  Inherits SqlClientEntity

  ''' <summary>
  ''' Holds one Field slot per column, handed to GetField together with the matching column name
  ''' whenever a typed property reads or writes the current row.
  ''' </summary>
  Private fields As MyFields = New MyFields()

  ''' <summary>
  ''' QuerySource names the table for every SQL string this class builds (LoadAll, LoadByPrimaryKey,
  ''' insert, delete) and for where-parameter registration, so changing it retargets all of them at
  ''' once.
  ''' </summary>
  Public Sub New()
    Me.QuerySource = "TranspSi"
  End Sub

  ''' <summary>
  ''' Adds an empty row through the base class with no validation or field copying, unlike the
  ''' AddNew overload that takes a TranspSiInfo.
  ''' </summary>
  Public Overrides Sub AddNew()
    MyBase.AddNew()
  End Sub
    
  ''' <summary>
  ''' Loads every row of the table into the entity's row set and returns the base loader's success
  ''' flag.
  ''' </summary>
  Public Function LoadAll() As Boolean

    Dim parameters As ListDictionary = Nothing    
    
    ' Passes a Nothing parameter list because the statement has no placeholders; the query is sent
    ' as plain command text.
    Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

  End Function

  ''' <summary>
  ''' Loads the row whose key equals Num_TransSi. The SQL text opens with a declaration block made
  ''' from the parameter list, followed by the SELECT and the key predicate that the base class
  ''' produces.
  ''' </summary>
  Public Overridable Function LoadByPrimaryKey(ByVal Num_TransSi As Long) As Boolean

    Dim parameters As ListDictionary = New ListDictionary()    
    Dim where As String = ""
    
    ' The key value is paired with a freshly built @Num_TransSi parameter of type BigInt, so the
    ' Long argument keeps its full range.
    parameters.Add(_TranspSi.Parameters.Num_TransSi, Num_TransSi)
    ' Builds the declaration prefix from the parameter list before the SELECT is appended; the
    ' SELECT itself must come after it, so the order of these two steps matters.
    Dim declaracao As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
    
    ' At this point where is still the empty string, so this line ends the text with "WHERE " and
    ' contributes no predicate of its own.
    declaracao += "SELECT * FROM [" & Me.QuerySource & "] WHERE " + where
    where = MyBase.GetWherePrimaryKey()
    
    ' The predicate from GetWherePrimaryKey is appended here, so the final text is the
    ' declarations, then SELECT * FROM [TranspSi] WHERE, then that predicate.
    Return MyBase.LoadFromSql(declaracao + where, parameters, CommandTypeEnum.adCmdText)

  End Function

  ''' <summary>
  ''' String constants naming every table column. They serve as dictionary keys for join conditions,
  ''' as arguments to IsColumnNull and SetColumnNull, and as the names in where, aggregate and field
  ''' lookups.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class ColumnNames
    
    Public Const Empresa_TransSi As String = "Empresa_TransSi"
    Public Const Numcot_TransSi As String = "Numcot_TransSi"
    Public Const CodIns_TransSi As String = "CodIns_TransSi"
    Public Const CondPag_TransSi As String = "CondPag_TransSi"
    Public Const CodForn_TransSi As String = "CodForn_TransSi"
    Public Const CapIns_TransSi As String = "CapIns_TransSi"
    Public Const Obra_TransSi As String = "Obra_TransSi"
    Public Const Item_TransSi As String = "Item_TransSi"
    Public Const Serv_TransSi As String = "Serv_TransSi"
    Public Const Prod_TransSi As String = "Prod_TransSi"
    Public Const Contrato_TransSi As String = "Contrato_TransSi"
    Public Const Mes_TransSi As String = "Mes_TransSi"
    Public Const InsPl_TransSi As String = "InsPl_TransSi"
    Public Const Valor_TransSi As String = "Valor_TransSi"
    ''' <summary>
    ''' Key and identity column; GetPrimaryKeyFields and GetIdentityField repeat this same text as
    ''' literals, so the three must stay equal.
    ''' </summary>
    Public Const Num_TransSi As String = "Num_TransSi"
    Public Const NumContServico_TransSi As String = "NumContServico_TransSi"
    Public Const ItemItensContrato_TransSi As String = "ItemItensContrato_TransSi"
  End Class
    
  ''' <summary>
  ''' Lazily creates one TranspSiColumnNames per entity in ati and returns that same instance on
  ''' later calls. It is the COM-facing route to the names, since ColumnNames is marked not visible
  ''' to COM.
  ''' </summary>
  Public Function ColumnNamesCOM() As TranspSiColumnNames
    If ati Is Nothing Then
      ati = New TranspSiColumnNames
    End If
    Return ati
  End Function

  ''' <summary>
  ''' Factory properties for the ADO parameters matching each column. Every read calls
  ''' CriaADODBAParameter again rather than returning a stored object, and each parameter name is
  ''' the column name prefixed with @.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class Parameters

    Public Shared ReadOnly Property Empresa_TransSi() As Parameter
      Get
        ' Numeric types are given size 0; only VarChar columns carry an explicit length.
        Return UAUADODBUtil.CriaADODBAParameter("@Empresa_TransSi", SqlDbType.SmallInt, 0)
      End Get
    End Property
    
    Public Shared ReadOnly Property Numcot_TransSi() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Numcot_TransSi", SqlDbType.Int, 0)
      End Get
    End Property
    
    Public Shared ReadOnly Property CodIns_TransSi() As Parameter
      Get
        ' VarChar columns pass their length as the third argument: 10 here, 30 for CapIns, 5 for
        ' Obra, 50 for Item, 10 for Serv and InsPl.
        Return UAUADODBUtil.CriaADODBAParameter("@CodIns_TransSi", SqlDbType.VarChar, 10)
      End Get
    End Property
    
    Public Shared ReadOnly Property CondPag_TransSi() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@CondPag_TransSi", SqlDbType.TinyInt, 0)
      End Get
    End Property
    
    Public Shared ReadOnly Property CodForn_TransSi() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@CodForn_TransSi", SqlDbType.Int, 0)
      End Get
    End Property
    
    Public Shared ReadOnly Property CapIns_TransSi() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@CapIns_TransSi", SqlDbType.VarChar, 30)
      End Get
    End Property
    
    Public Shared ReadOnly Property Obra_TransSi() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Obra_TransSi", SqlDbType.VarChar, 5)
      End Get
    End Property
    
    Public Shared ReadOnly Property Item_TransSi() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Item_TransSi", SqlDbType.VarChar, 50)
      End Get
    End Property
    
    Public Shared ReadOnly Property Serv_TransSi() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Serv_TransSi", SqlDbType.VarChar, 10)
      End Get
    End Property
    
    Public Shared ReadOnly Property Prod_TransSi() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Prod_TransSi", SqlDbType.Int, 0)
      End Get
    End Property
    
    Public Shared ReadOnly Property Contrato_TransSi() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Contrato_TransSi", SqlDbType.Int, 0)
      End Get
    End Property
    
    Public Shared ReadOnly Property Mes_TransSi() As Parameter
      Get
        ' DateTime parameter for the Mes column, whose Date value ValidaDadosNotNull requires to
        ' be set.
        Return UAUADODBUtil.CriaADODBAParameter("@Mes_TransSi", SqlDbType.DateTime, 0)
      End Get
    End Property
    
    Public Shared ReadOnly Property InsPl_TransSi() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@InsPl_TransSi", SqlDbType.VarChar, 10)
      End Get
    End Property
    
    Public Shared ReadOnly Property Valor_TransSi() As Parameter
      Get
        ' This call uses a different overload from the others: it takes an ADO DataTypeEnum value
        ' instead of a SqlDbType, plus two numeric arguments after the type.
        Return UAUADODBUtil.CriaADODBAParameter("@Valor_TransSi", DataTypeEnum.adDouble, 18, 6)
      End Get
    End Property
    
    Public Shared ReadOnly Property Num_TransSi() As Parameter
      Get
        ' BigInt matches the Long type of the Num_TransSi property and of the LoadByPrimaryKey and
        ' Delete arguments.
        Return UAUADODBUtil.CriaADODBAParameter("@Num_TransSi", SqlDbType.BigInt, 0)
      End Get
    End Property
    
    Public Shared ReadOnly Property NumContServico_TransSi() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@NumContServico_TransSi", SqlDbType.Int, 0)
      End Get
    End Property
    
    Public Shared ReadOnly Property ItemItensContrato_TransSi() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@ItemItensContrato_TransSi", SqlDbType.SmallInt, 0)
      End Get
    End Property
  End Class

  ''' <summary>
  ''' Per-column Field slots. Each slot is read only through GetField and only together with the
  ''' column name of the same column.
  ''' </summary>
  Private Class MyFields

    Public Property Empresa_TransSi() As UAUADODB.Field
    Public Property Numcot_TransSi() As UAUADODB.Field
    Public Property CodIns_TransSi() As UAUADODB.Field
    Public Property CondPag_TransSi() As UAUADODB.Field
    Public Property CodForn_TransSi() As UAUADODB.Field
    Public Property CapIns_TransSi() As UAUADODB.Field
    Public Property Obra_TransSi() As UAUADODB.Field
    Public Property Item_TransSi() As UAUADODB.Field
    Public Property Serv_TransSi() As UAUADODB.Field
    Public Property Prod_TransSi() As UAUADODB.Field
    Public Property Contrato_TransSi() As UAUADODB.Field
    Public Property Mes_TransSi() As UAUADODB.Field
    Public Property InsPl_TransSi() As UAUADODB.Field
    Public Property Valor_TransSi() As UAUADODB.Field
    Public Property Num_TransSi() As UAUADODB.Field
    Public Property NumContServico_TransSi() As UAUADODB.Field
    Public Property ItemItensContrato_TransSi() As UAUADODB.Field
  End Class

  ''' <summary>
  ''' Typed accessors pair a Get/Set helper of the column's type with GetField on the matching slot
  ''' and name. If a slot and a name are mismatched, reads and writes land on a different column.
  ''' </summary>
  Public Overridable Property Empresa_TransSi() As Short
    Get
      Return MyBase.GetShort(MyBase.GetField(fields.Empresa_TransSi, ColumnNames.Empresa_TransSi))
    End Get
    Set(ByVal Value As Short)
      MyBase.SetShort(MyBase.GetField(fields.Empresa_TransSi, ColumnNames.Empresa_TransSi), Value)
    End Set
  End Property

  Public Overridable Property Numcot_TransSi() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(fields.Numcot_TransSi, ColumnNames.Numcot_TransSi))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(fields.Numcot_TransSi, ColumnNames.Numcot_TransSi), Value)
    End Set
  End Property

  Public Overridable Property CodIns_TransSi() As String
    Get
      Return MyBase.GetString(MyBase.GetField(fields.CodIns_TransSi, ColumnNames.CodIns_TransSi))
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(fields.CodIns_TransSi, ColumnNames.CodIns_TransSi), Value)
    End Set
  End Property

  ''' <summary>
  ''' CondPag is held as Byte, matching its TinyInt parameter; the string form parses through
  ''' SetByteAsString.
  ''' </summary>
  Public Overridable Property CondPag_TransSi() As Byte
    Get
      Return MyBase.GetByte(MyBase.GetField(fields.CondPag_TransSi, ColumnNames.CondPag_TransSi))
    End Get
    Set(ByVal Value As Byte)
      MyBase.SetByte(MyBase.GetField(fields.CondPag_TransSi, ColumnNames.CondPag_TransSi), Value)
    End Set
  End Property

  Public Overridable Property CodForn_TransSi() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(fields.CodForn_TransSi, ColumnNames.CodForn_TransSi))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(fields.CodForn_TransSi, ColumnNames.CodForn_TransSi), Value)
    End Set
  End Property

  Public Overridable Property CapIns_TransSi() As String
    Get
      Return MyBase.GetString(MyBase.GetField(fields.CapIns_TransSi, ColumnNames.CapIns_TransSi))
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(fields.CapIns_TransSi, ColumnNames.CapIns_TransSi), Value)
    End Set
  End Property

  Public Overridable Property Obra_TransSi() As String
    Get
      Return MyBase.GetString(MyBase.GetField(fields.Obra_TransSi, ColumnNames.Obra_TransSi))
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(fields.Obra_TransSi, ColumnNames.Obra_TransSi), Value)
    End Set
  End Property

  Public Overridable Property Item_TransSi() As String
    Get
      Return MyBase.GetString(MyBase.GetField(fields.Item_TransSi, ColumnNames.Item_TransSi))
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(fields.Item_TransSi, ColumnNames.Item_TransSi), Value)
    End Set
  End Property

  Public Overridable Property Serv_TransSi() As String
    Get
      Return MyBase.GetString(MyBase.GetField(fields.Serv_TransSi, ColumnNames.Serv_TransSi))
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(fields.Serv_TransSi, ColumnNames.Serv_TransSi), Value)
    End Set
  End Property

  Public Overridable Property Prod_TransSi() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(fields.Prod_TransSi, ColumnNames.Prod_TransSi))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(fields.Prod_TransSi, ColumnNames.Prod_TransSi), Value)
    End Set
  End Property

  Public Overridable Property Contrato_TransSi() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_TransSi, ColumnNames.Contrato_TransSi))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(fields.Contrato_TransSi, ColumnNames.Contrato_TransSi), Value)
    End Set
  End Property

  ''' <summary>
  ''' Date column read and written through the DateTime helpers; ValidaDadosNotNull rejects info
  ''' objects that leave this value at the default Date.
  ''' </summary>
  Public Overridable Property Mes_TransSi() As Date
    Get
      Return MyBase.GetDateTime(MyBase.GetField(fields.Mes_TransSi, ColumnNames.Mes_TransSi))
    End Get
    Set(ByVal Value As Date)
      MyBase.SetDateTime(MyBase.GetField(fields.Mes_TransSi, ColumnNames.Mes_TransSi), Value)
    End Set
  End Property

  Public Overridable Property InsPl_TransSi() As String
    Get
      Return MyBase.GetString(MyBase.GetField(fields.InsPl_TransSi, ColumnNames.InsPl_TransSi))
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(fields.InsPl_TransSi, ColumnNames.InsPl_TransSi), Value)
    End Set
  End Property

  ''' <summary>
  ''' Double accessor paired with the adDouble parameter built in Parameters.Valor_TransSi.
  ''' </summary>
  Public Overridable Property Valor_TransSi() As Double
    Get
      Return MyBase.GetDouble(MyBase.GetField(fields.Valor_TransSi, ColumnNames.Valor_TransSi))
    End Get
    Set(ByVal Value As Double)
      MyBase.SetDouble(MyBase.GetField(fields.Valor_TransSi, ColumnNames.Valor_TransSi), Value)
    End Set
  End Property

  ''' <summary>
  ''' Long accessor for the identity column; AddNew(TranspSiInfo) does not assign it, while
  ''' GetInfoData copies it out.
  ''' </summary>
  Public Overridable Property Num_TransSi() As Long
    Get
      Return MyBase.GetLong(MyBase.GetField(fields.Num_TransSi, ColumnNames.Num_TransSi))
    End Get
    Set(ByVal Value As Long)
      MyBase.SetLong(MyBase.GetField(fields.Num_TransSi, ColumnNames.Num_TransSi), Value)
    End Set
  End Property

  Public Overridable Property NumContServico_TransSi() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(fields.NumContServico_TransSi, ColumnNames.NumContServico_TransSi))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(fields.NumContServico_TransSi, ColumnNames.NumContServico_TransSi), Value)
    End Set
  End Property

  ''' <summary>
  ''' Short accessor, one of the two columns the info copy code treats as nullable, checking
  ''' IsColumnNull before copying.
  ''' </summary>
  Public Overridable Property ItemItensContrato_TransSi() As Short
    Get
      Return MyBase.GetShort(MyBase.GetField(fields.ItemItensContrato_TransSi, ColumnNames.ItemItensContrato_TransSi))
    End Get
    Set(ByVal Value As Short)
      MyBase.SetShort(MyBase.GetField(fields.ItemItensContrato_TransSi, ColumnNames.ItemItensContrato_TransSi), Value)
    End Set
  End Property

  ''' <summary>
  ''' String-form accessors map a database null to the empty string and back. Reading a null column
  ''' returns "", and assigning "" calls SetColumnNull instead of parsing.
  ''' </summary>
  Public Overridable Property s_Empresa_TransSi() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.Empresa_TransSi) Then
        Return String.Empty
      Else
        Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_TransSi, ColumnNames.Empresa_TransSi))
      End If
    End Get
    Set(ByVal Value As String)
      ' VB's = on strings treats Nothing as equal to "", so assigning Nothing also takes this
      ' branch and nulls the column.
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.Empresa_TransSi)
      Else
        ' Non-empty text is converted by the base helper and then stored through the typed
        ' property, so the typed setter's path also applies to string input.
        Me.Empresa_TransSi = MyBase.SetShortAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_Numcot_TransSi() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.Numcot_TransSi) Then
        Return String.Empty
      Else
        Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Numcot_TransSi, ColumnNames.Numcot_TransSi))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.Numcot_TransSi)
      Else
        Me.Numcot_TransSi = MyBase.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_CodIns_TransSi() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.CodIns_TransSi) Then
        Return String.Empty
      Else
        Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_TransSi, ColumnNames.CodIns_TransSi))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.CodIns_TransSi)
      Else
        Me.CodIns_TransSi = MyBase.SetStringAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_CondPag_TransSi() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.CondPag_TransSi) Then
        Return String.Empty
      Else
        Return MyBase.GetByteAsString(MyBase.GetField(fields.CondPag_TransSi, ColumnNames.CondPag_TransSi))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.CondPag_TransSi)
      Else
        Me.CondPag_TransSi = MyBase.SetByteAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_CodForn_TransSi() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.CodForn_TransSi) Then
        Return String.Empty
      Else
        Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodForn_TransSi, ColumnNames.CodForn_TransSi))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.CodForn_TransSi)
      Else
        Me.CodForn_TransSi = MyBase.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_CapIns_TransSi() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.CapIns_TransSi) Then
        Return String.Empty
      Else
        Return MyBase.GetStringAsString(MyBase.GetField(fields.CapIns_TransSi, ColumnNames.CapIns_TransSi))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.CapIns_TransSi)
      Else
        Me.CapIns_TransSi = MyBase.SetStringAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_Obra_TransSi() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.Obra_TransSi) Then
        Return String.Empty
      Else
        Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_TransSi, ColumnNames.Obra_TransSi))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.Obra_TransSi)
      Else
        Me.Obra_TransSi = MyBase.SetStringAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_Item_TransSi() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.Item_TransSi) Then
        Return String.Empty
      Else
        Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_TransSi, ColumnNames.Item_TransSi))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.Item_TransSi)
      Else
        Me.Item_TransSi = MyBase.SetStringAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_Serv_TransSi() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.Serv_TransSi) Then
        Return String.Empty
      Else
        Return MyBase.GetStringAsString(MyBase.GetField(fields.Serv_TransSi, ColumnNames.Serv_TransSi))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.Serv_TransSi)
      Else
        Me.Serv_TransSi = MyBase.SetStringAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_Prod_TransSi() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.Prod_TransSi) Then
        Return String.Empty
      Else
        Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Prod_TransSi, ColumnNames.Prod_TransSi))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.Prod_TransSi)
      Else
        Me.Prod_TransSi = MyBase.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_Contrato_TransSi() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.Contrato_TransSi) Then
        Return String.Empty
      Else
        Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_TransSi, ColumnNames.Contrato_TransSi))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.Contrato_TransSi)
      Else
        Me.Contrato_TransSi = MyBase.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Reads the date as text through GetDateTimeAsString; "" on input nulls the column, and any
  ''' other text is converted by SetDateTimeAsString before the typed setter stores it.
  ''' </summary>
  Public Overridable Property s_Mes_TransSi() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.Mes_TransSi) Then
        Return String.Empty
      Else
        Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Mes_TransSi, ColumnNames.Mes_TransSi))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.Mes_TransSi)
      Else
        Me.Mes_TransSi = MyBase.SetDateTimeAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_InsPl_TransSi() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.InsPl_TransSi) Then
        Return String.Empty
      Else
        Return MyBase.GetStringAsString(MyBase.GetField(fields.InsPl_TransSi, ColumnNames.InsPl_TransSi))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.InsPl_TransSi)
      Else
        Me.InsPl_TransSi = MyBase.SetStringAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Example: setting s_Valor_TransSi to "" nulls the column, and reading it back then yields ""
  ''' instead of a numeric string.
  ''' </summary>
  Public Overridable Property s_Valor_TransSi() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.Valor_TransSi) Then
        Return String.Empty
      Else
        Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_TransSi, ColumnNames.Valor_TransSi))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.Valor_TransSi)
      Else
        Me.Valor_TransSi = MyBase.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' String form of the identity; an empty assignment nulls the key column through SetColumnNull.
  ''' </summary>
  Public Overridable Property s_Num_TransSi() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.Num_TransSi) Then
        Return String.Empty
      Else
        Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_TransSi, ColumnNames.Num_TransSi))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.Num_TransSi)
      Else
        Me.Num_TransSi = MyBase.SetLongAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_NumContServico_TransSi() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.NumContServico_TransSi) Then
        Return String.Empty
      Else
        Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumContServico_TransSi, ColumnNames.NumContServico_TransSi))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.NumContServico_TransSi)
      Else
        Me.NumContServico_TransSi = MyBase.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Last of the string-form accessors; like the others it checks IsColumnNull by column name
  ''' before going through GetField.
  ''' </summary>
  Public Overridable Property s_ItemItensContrato_TransSi() As String
    Get
      If MyBase.IsColumnNull(ColumnNames.ItemItensContrato_TransSi) Then
        Return String.Empty
      Else
        Return MyBase.GetShortAsString(MyBase.GetField(fields.ItemItensContrato_TransSi, ColumnNames.ItemItensContrato_TransSi))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        MyBase.SetColumnNull(ColumnNames.ItemItensContrato_TransSi)
      Else
        Me.ItemItensContrato_TransSi = MyBase.SetShortAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Builds WHERE filters for the owning entity. Each column property creates at most one
  ''' WhereParameter until WhereClauseReset, and that parameter is registered on the entity's Query
  ''' under this table's QuerySource.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class WhereClause
    
    Public Sub New(ByVal entity As BusinessEntity)
      Me._entity = entity
    End Sub
      
    ''' <summary>
    ''' One TearOffWhereParameter is created lazily and reused for the life of this clause.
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
    ''' Uncached column accessors. Every read builds a new WhereParameter with the Equal operand and
    ''' registers it on the Query, so reading the same property twice registers two parameters.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class TearOffWhereParameter

      Public Sub New(ByVal clause As WhereClause)
        Me._clause = clause
      End Sub
      
      Public ReadOnly Property Empresa_TransSi() As WhereParameter
        Get
          ' The parameter pairs the column name with a freshly built ADO parameter from the
          ' Parameters factory.
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_TransSi, Parameters.Empresa_TransSi, WhereParameter.Operand.Equal)
          ' Registration happens inside the getter, so simply reading the property adds the filter
          ' to the query.
          Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
          Return where
        End Get
      End Property
      
      Public ReadOnly Property Numcot_TransSi() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Numcot_TransSi, Parameters.Numcot_TransSi, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
          Return where
        End Get
      End Property
      
      Public ReadOnly Property CodIns_TransSi() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_TransSi, Parameters.CodIns_TransSi, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
          Return where
        End Get
      End Property
      
      Public ReadOnly Property CondPag_TransSi() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.CondPag_TransSi, Parameters.CondPag_TransSi, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
          Return where
        End Get
      End Property
      
      Public ReadOnly Property CodForn_TransSi() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_TransSi, Parameters.CodForn_TransSi, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
          Return where
        End Get
      End Property
      
      Public ReadOnly Property CapIns_TransSi() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.CapIns_TransSi, Parameters.CapIns_TransSi, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
          Return where
        End Get
      End Property
      
      Public ReadOnly Property Obra_TransSi() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_TransSi, Parameters.Obra_TransSi, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
          Return where
        End Get
      End Property
      
      Public ReadOnly Property Item_TransSi() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_TransSi, Parameters.Item_TransSi, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
          Return where
        End Get
      End Property
      
      Public ReadOnly Property Serv_TransSi() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_TransSi, Parameters.Serv_TransSi, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
          Return where
        End Get
      End Property
      
      Public ReadOnly Property Prod_TransSi() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_TransSi, Parameters.Prod_TransSi, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
          Return where
        End Get
      End Property
      
      Public ReadOnly Property Contrato_TransSi() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_TransSi, Parameters.Contrato_TransSi, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
          Return where
        End Get
      End Property
      
      Public ReadOnly Property Mes_TransSi() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Mes_TransSi, Parameters.Mes_TransSi, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
          Return where
        End Get
      End Property
      
      Public ReadOnly Property InsPl_TransSi() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.InsPl_TransSi, Parameters.InsPl_TransSi, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
          Return where
        End Get
      End Property
      
      Public ReadOnly Property Valor_TransSi() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_TransSi, Parameters.Valor_TransSi, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
          Return where
        End Get
      End Property
      
      Public ReadOnly Property Num_TransSi() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_TransSi, Parameters.Num_TransSi, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
          Return where
        End Get
      End Property
      
      Public ReadOnly Property NumContServico_TransSi() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.NumContServico_TransSi, Parameters.NumContServico_TransSi, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
          Return where
        End Get
      End Property
      
      Public ReadOnly Property ItemItensContrato_TransSi() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemItensContrato_TransSi, Parameters.ItemItensContrato_TransSi, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Private _clause as WhereClause
    End Class
    
    ''' <summary>
    ''' Cached accessors route through TearOff only when the slot is Nothing, so a column is
    ''' registered once per reset cycle however often it is read.
    ''' </summary>
    Public ReadOnly Property Empresa_TransSi() As WhereParameter 
      Get
        If _Empresa_TransSi_W Is Nothing Then
            _Empresa_TransSi_W = TearOff.Empresa_TransSi
        End If
        Return _Empresa_TransSi_W
      End Get
    End Property
    
    Public ReadOnly Property Numcot_TransSi() As WhereParameter 
      Get
        If _Numcot_TransSi_W Is Nothing Then
            _Numcot_TransSi_W = TearOff.Numcot_TransSi
        End If
        Return _Numcot_TransSi_W
      End Get
    End Property
    
    Public ReadOnly Property CodIns_TransSi() As WhereParameter 
      Get
        If _CodIns_TransSi_W Is Nothing Then
            _CodIns_TransSi_W = TearOff.CodIns_TransSi
        End If
        Return _CodIns_TransSi_W
      End Get
    End Property
    
    Public ReadOnly Property CondPag_TransSi() As WhereParameter 
      Get
        If _CondPag_TransSi_W Is Nothing Then
            _CondPag_TransSi_W = TearOff.CondPag_TransSi
        End If
        Return _CondPag_TransSi_W
      End Get
    End Property
    
    Public ReadOnly Property CodForn_TransSi() As WhereParameter 
      Get
        If _CodForn_TransSi_W Is Nothing Then
            _CodForn_TransSi_W = TearOff.CodForn_TransSi
        End If
        Return _CodForn_TransSi_W
      End Get
    End Property
    
    Public ReadOnly Property CapIns_TransSi() As WhereParameter 
      Get
        If _CapIns_TransSi_W Is Nothing Then
            _CapIns_TransSi_W = TearOff.CapIns_TransSi
        End If
        Return _CapIns_TransSi_W
      End Get
    End Property
    
    Public ReadOnly Property Obra_TransSi() As WhereParameter 
      Get
        If _Obra_TransSi_W Is Nothing Then
            _Obra_TransSi_W = TearOff.Obra_TransSi
        End If
        Return _Obra_TransSi_W
      End Get
    End Property
    
    Public ReadOnly Property Item_TransSi() As WhereParameter 
      Get
        If _Item_TransSi_W Is Nothing Then
            _Item_TransSi_W = TearOff.Item_TransSi
        End If
        Return _Item_TransSi_W
      End Get
    End Property
    
    Public ReadOnly Property Serv_TransSi() As WhereParameter 
      Get
        If _Serv_TransSi_W Is Nothing Then
            _Serv_TransSi_W = TearOff.Serv_TransSi
        End If
        Return _Serv_TransSi_W
      End Get
    End Property
    
    Public ReadOnly Property Prod_TransSi() As WhereParameter 
      Get
        If _Prod_TransSi_W Is Nothing Then
            _Prod_TransSi_W = TearOff.Prod_TransSi
        End If
        Return _Prod_TransSi_W
      End Get
    End Property
    
    Public ReadOnly Property Contrato_TransSi() As WhereParameter 
      Get
        If _Contrato_TransSi_W Is Nothing Then
            _Contrato_TransSi_W = TearOff.Contrato_TransSi
        End If
        Return _Contrato_TransSi_W
      End Get
    End Property
    
    Public ReadOnly Property Mes_TransSi() As WhereParameter 
      Get
        If _Mes_TransSi_W Is Nothing Then
            _Mes_TransSi_W = TearOff.Mes_TransSi
        End If
        Return _Mes_TransSi_W
      End Get
    End Property
    
    Public ReadOnly Property InsPl_TransSi() As WhereParameter 
      Get
        If _InsPl_TransSi_W Is Nothing Then
            _InsPl_TransSi_W = TearOff.InsPl_TransSi
        End If
        Return _InsPl_TransSi_W
      End Get
    End Property
    
    Public ReadOnly Property Valor_TransSi() As WhereParameter 
      Get
        If _Valor_TransSi_W Is Nothing Then
            _Valor_TransSi_W = TearOff.Valor_TransSi
        End If
        Return _Valor_TransSi_W
      End Get
    End Property
    
    Public ReadOnly Property Num_TransSi() As WhereParameter 
      Get
        If _Num_TransSi_W Is Nothing Then
            _Num_TransSi_W = TearOff.Num_TransSi
        End If
        Return _Num_TransSi_W
      End Get
    End Property
    
    Public ReadOnly Property NumContServico_TransSi() As WhereParameter 
      Get
        If _NumContServico_TransSi_W Is Nothing Then
            _NumContServico_TransSi_W = TearOff.NumContServico_TransSi
        End If
        Return _NumContServico_TransSi_W
      End Get
    End Property
    
    Public ReadOnly Property ItemItensContrato_TransSi() As WhereParameter 
      Get
        If _ItemItensContrato_TransSi_W Is Nothing Then
            _ItemItensContrato_TransSi_W = TearOff.ItemItensContrato_TransSi
        End If
        Return _ItemItensContrato_TransSi_W
      End Get
    End Property

    ''' <summary>
    ''' Caches for the cached accessors. WhereClauseReset must clear them, or later reads would hand
    ''' back parameters that the Query no longer holds.
    ''' </summary>
    Private _Empresa_TransSi_W As WhereParameter = Nothing
    Private _Numcot_TransSi_W As WhereParameter = Nothing
    Private _CodIns_TransSi_W As WhereParameter = Nothing
    Private _CondPag_TransSi_W As WhereParameter = Nothing
    Private _CodForn_TransSi_W As WhereParameter = Nothing
    Private _CapIns_TransSi_W As WhereParameter = Nothing
    Private _Obra_TransSi_W As WhereParameter = Nothing
    Private _Item_TransSi_W As WhereParameter = Nothing
    Private _Serv_TransSi_W As WhereParameter = Nothing
    Private _Prod_TransSi_W As WhereParameter = Nothing
    Private _Contrato_TransSi_W As WhereParameter = Nothing
    Private _Mes_TransSi_W As WhereParameter = Nothing
    Private _InsPl_TransSi_W As WhereParameter = Nothing
    Private _Valor_TransSi_W As WhereParameter = Nothing
    Private _Num_TransSi_W As WhereParameter = Nothing
    Private _NumContServico_TransSi_W As WhereParameter = Nothing
    Private _ItemItensContrato_TransSi_W As WhereParameter = Nothing

    ''' <summary>
    ''' Clears every cached where parameter, then flushes the Query's where list, so the next
    ''' accessor read registers a fresh parameter on an empty list.
    ''' </summary>
    Public Sub WhereClauseReset()

      _Empresa_TransSi_W = Nothing
      _Numcot_TransSi_W = Nothing
      _CodIns_TransSi_W = Nothing
      _CondPag_TransSi_W = Nothing
      _CodForn_TransSi_W = Nothing
      _CapIns_TransSi_W = Nothing
      _Obra_TransSi_W = Nothing
      _Item_TransSi_W = Nothing
      _Serv_TransSi_W = Nothing
      _Prod_TransSi_W = Nothing
      _Contrato_TransSi_W = Nothing
      _Mes_TransSi_W = Nothing
      _InsPl_TransSi_W = Nothing
      _Valor_TransSi_W = Nothing
      _Num_TransSi_W = Nothing
      _NumContServico_TransSi_W = Nothing
      _ItemItensContrato_TransSi_W = Nothing
      ' Flushing after the caches are cleared keeps both sides empty together; doing only one of
      ' the two would leave the caches and the Query out of step.
      Me._entity.Query.FlushWhereParameters()

    End Sub
  
    Private _entity As BusinessEntity
    Private _tearOff As TearOffWhereParameter
  End Class

  ''' <summary>
  ''' One WhereClause per entity, created on first use with Me as its owner, so every filter lands
  ''' on this entity's Query.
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
  ''' Counterpart of WhereClause for aggregate parameters. It uses the same lazy tear-off and
  ''' per-column caching, but registers through AddAggregateParameter without a query source.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(false)>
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
    ''' Every read of a property here builds a new AggregateParameter and adds it to the Query; the
    ''' cached properties of AggregateClause keep that to one per column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class TearOffAggregateParameter

      Public Sub New(ByVal clause As AggregateClause)
           Me._clause = clause
      End Sub

      Public ReadOnly Property Empresa_TransSi() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_TransSi, Parameters.Empresa_TransSi)
          ' The getter itself adds the parameter to the Query, so reading the property is enough
          ' to include the column in the aggregate list.
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Numcot_TransSi() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Numcot_TransSi, Parameters.Numcot_TransSi)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property CodIns_TransSi() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_TransSi, Parameters.CodIns_TransSi)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property CondPag_TransSi() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CondPag_TransSi, Parameters.CondPag_TransSi)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property CodForn_TransSi() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_TransSi, Parameters.CodForn_TransSi)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property CapIns_TransSi() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapIns_TransSi, Parameters.CapIns_TransSi)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Obra_TransSi() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_TransSi, Parameters.Obra_TransSi)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Item_TransSi() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_TransSi, Parameters.Item_TransSi)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Serv_TransSi() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_TransSi, Parameters.Serv_TransSi)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Prod_TransSi() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_TransSi, Parameters.Prod_TransSi)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Contrato_TransSi() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_TransSi, Parameters.Contrato_TransSi)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Mes_TransSi() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mes_TransSi, Parameters.Mes_TransSi)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property InsPl_TransSi() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsPl_TransSi, Parameters.InsPl_TransSi)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Valor_TransSi() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_TransSi, Parameters.Valor_TransSi)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Num_TransSi() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_TransSi, Parameters.Num_TransSi)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumContServico_TransSi() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumContServico_TransSi, Parameters.NumContServico_TransSi)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property ItemItensContrato_TransSi() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemItensContrato_TransSi, Parameters.ItemItensContrato_TransSi)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Private _clause as AggregateClause
    End Class

    ''' <summary>
    ''' Cached accessor; the first read goes through TearOff and registers the aggregate, and later
    ''' reads return the same object until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Empresa_TransSi() As AggregateParameter 
      Get
        If _Empresa_TransSi_W Is Nothing Then
            _Empresa_TransSi_W = TearOff.Empresa_TransSi
        End If
        Return _Empresa_TransSi_W
      End Get
    End Property

    Public ReadOnly Property Numcot_TransSi() As AggregateParameter 
      Get
        If _Numcot_TransSi_W Is Nothing Then
            _Numcot_TransSi_W = TearOff.Numcot_TransSi
        End If
        Return _Numcot_TransSi_W
      End Get
    End Property

    Public ReadOnly Property CodIns_TransSi() As AggregateParameter 
      Get
        If _CodIns_TransSi_W Is Nothing Then
            _CodIns_TransSi_W = TearOff.CodIns_TransSi
        End If
        Return _CodIns_TransSi_W
      End Get
    End Property

    Public ReadOnly Property CondPag_TransSi() As AggregateParameter 
      Get
        If _CondPag_TransSi_W Is Nothing Then
            _CondPag_TransSi_W = TearOff.CondPag_TransSi
        End If
        Return _CondPag_TransSi_W
      End Get
    End Property

    Public ReadOnly Property CodForn_TransSi() As AggregateParameter 
      Get
        If _CodForn_TransSi_W Is Nothing Then
            _CodForn_TransSi_W = TearOff.CodForn_TransSi
        End If
        Return _CodForn_TransSi_W
      End Get
    End Property

    Public ReadOnly Property CapIns_TransSi() As AggregateParameter 
      Get
        If _CapIns_TransSi_W Is Nothing Then
            _CapIns_TransSi_W = TearOff.CapIns_TransSi
        End If
        Return _CapIns_TransSi_W
      End Get
    End Property

    Public ReadOnly Property Obra_TransSi() As AggregateParameter 
      Get
        If _Obra_TransSi_W Is Nothing Then
            _Obra_TransSi_W = TearOff.Obra_TransSi
        End If
        Return _Obra_TransSi_W
      End Get
    End Property

    Public ReadOnly Property Item_TransSi() As AggregateParameter 
      Get
        If _Item_TransSi_W Is Nothing Then
            _Item_TransSi_W = TearOff.Item_TransSi
        End If
        Return _Item_TransSi_W
      End Get
    End Property

    Public ReadOnly Property Serv_TransSi() As AggregateParameter 
      Get
        If _Serv_TransSi_W Is Nothing Then
            _Serv_TransSi_W = TearOff.Serv_TransSi
        End If
        Return _Serv_TransSi_W
      End Get
    End Property

    Public ReadOnly Property Prod_TransSi() As AggregateParameter 
      Get
        If _Prod_TransSi_W Is Nothing Then
            _Prod_TransSi_W = TearOff.Prod_TransSi
        End If
        Return _Prod_TransSi_W
      End Get
    End Property

    Public ReadOnly Property Contrato_TransSi() As AggregateParameter 
      Get
        If _Contrato_TransSi_W Is Nothing Then
            _Contrato_TransSi_W = TearOff.Contrato_TransSi
        End If
        Return _Contrato_TransSi_W
      End Get
    End Property

    Public ReadOnly Property Mes_TransSi() As AggregateParameter 
      Get
        If _Mes_TransSi_W Is Nothing Then
            _Mes_TransSi_W = TearOff.Mes_TransSi
        End If
        Return _Mes_TransSi_W
      End Get
    End Property

    Public ReadOnly Property InsPl_TransSi() As AggregateParameter 
      Get
        If _InsPl_TransSi_W Is Nothing Then
            _InsPl_TransSi_W = TearOff.InsPl_TransSi
        End If
        Return _InsPl_TransSi_W
      End Get
    End Property

    Public ReadOnly Property Valor_TransSi() As AggregateParameter 
      Get
        If _Valor_TransSi_W Is Nothing Then
            _Valor_TransSi_W = TearOff.Valor_TransSi
        End If
        Return _Valor_TransSi_W
      End Get
    End Property

    Public ReadOnly Property Num_TransSi() As AggregateParameter 
      Get
        If _Num_TransSi_W Is Nothing Then
            _Num_TransSi_W = TearOff.Num_TransSi
        End If
        Return _Num_TransSi_W
      End Get
    End Property

    Public ReadOnly Property NumContServico_TransSi() As AggregateParameter 
      Get
        If _NumContServico_TransSi_W Is Nothing Then
            _NumContServico_TransSi_W = TearOff.NumContServico_TransSi
        End If
        Return _NumContServico_TransSi_W
      End Get
    End Property

    Public ReadOnly Property ItemItensContrato_TransSi() As AggregateParameter 
      Get
        If _ItemItensContrato_TransSi_W Is Nothing Then
            _ItemItensContrato_TransSi_W = TearOff.ItemItensContrato_TransSi
        End If
        Return _ItemItensContrato_TransSi_W
      End Get
    End Property

    Private _Empresa_TransSi_W As AggregateParameter = Nothing
    Private _Numcot_TransSi_W As AggregateParameter = Nothing
    Private _CodIns_TransSi_W As AggregateParameter = Nothing
    Private _CondPag_TransSi_W As AggregateParameter = Nothing
    Private _CodForn_TransSi_W As AggregateParameter = Nothing
    Private _CapIns_TransSi_W As AggregateParameter = Nothing
    Private _Obra_TransSi_W As AggregateParameter = Nothing
    Private _Item_TransSi_W As AggregateParameter = Nothing
    Private _Serv_TransSi_W As AggregateParameter = Nothing
    Private _Prod_TransSi_W As AggregateParameter = Nothing
    Private _Contrato_TransSi_W As AggregateParameter = Nothing
    Private _Mes_TransSi_W As AggregateParameter = Nothing
    Private _InsPl_TransSi_W As AggregateParameter = Nothing
    Private _Valor_TransSi_W As AggregateParameter = Nothing
    Private _Num_TransSi_W As AggregateParameter = Nothing
    Private _NumContServico_TransSi_W As AggregateParameter = Nothing
    Private _ItemItensContrato_TransSi_W As AggregateParameter = Nothing

    ''' <summary>
    ''' Clears every cached aggregate parameter, then flushes the Query's aggregate list, so the
    ''' caches and the Query stay in step.
    ''' </summary>
    Public Sub AggregateClauseReset()

      _Empresa_TransSi_W = Nothing
      _Numcot_TransSi_W = Nothing
      _CodIns_TransSi_W = Nothing
      _CondPag_TransSi_W = Nothing
      _CodForn_TransSi_W = Nothing
      _CapIns_TransSi_W = Nothing
      _Obra_TransSi_W = Nothing
      _Item_TransSi_W = Nothing
      _Serv_TransSi_W = Nothing
      _Prod_TransSi_W = Nothing
      _Contrato_TransSi_W = Nothing
      _Mes_TransSi_W = Nothing
      _InsPl_TransSi_W = Nothing
      _Valor_TransSi_W = Nothing
      _Num_TransSi_W = Nothing
      _NumContServico_TransSi_W = Nothing
      _ItemItensContrato_TransSi_W = Nothing
      ' Flushes only aggregate parameters; where parameters registered through Where are
      ' unaffected.
      Me._entity.Query.FlushAggregateParameters()

    End Sub
  
    Private _entity As BusinessEntity
    Private _tearOff As TearOffAggregateParameter
  End Class

  ''' <summary>
  ''' One AggregateClause per entity, created on first access and owned by Me.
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
  ''' Builds the INSERT for a new row. It lists every column except the identity, then fills the
  ''' identity parameter from SCOPE_IDENTITY through an output parameter. Placeholders are
  ''' positional "?", so the order of parameters in cmd must match the order of columns and
  ''' placeholders in the text.
  ''' </summary>
  Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    Dim cmd as UAUADODB.Command = New UAUADODB.Command
    Dim camposInsert As System.Text.StringBuilder = New System.Text.StringBuilder()
    Dim parametrosInsert As System.Text.StringBuilder = New System.Text.StringBuilder()
    cmd.CommandType = CommandTypeEnum.adCmdText

    ' All 17 parameters are appended with Num_TransSi last, which puts it after the 16 insert
    ' placeholders so it lines up with the final "?" in the SELECT.
    CreateParameters(cmd)
    For Each param As UAUADODB.Parameter In cmd.Parameters
        ' The identity column is left out of the column and value lists because the database
        ' generates it.
        If param.Name <> Parameters.Num_TransSi.Name Then
            camposInsert.Append("[")
            ' Column names come from parameter names with the @ stripped. Example: "@Obra_TransSi"
            ' becomes "[Obra_TransSi],". This only works while each parameter is named after its
            ' column.
            camposInsert.Append(param.Name.Replace("@", ""))
            camposInsert.Append("],")
            parametrosInsert.Append("?,")
        End If
    Next

    Dim param1 As New UAUADODB.Parameter
    ' The identity parameter is fetched by name from the command's own collection, so the
    ' direction change below applies to the object the command will bind.
    param1 = cmd.Parameters(Parameters.Num_TransSi.Name)
    ' Marking it as output lets the value assigned by the trailing SELECT come back on the
    ' parameter after execution.
    param1.Direction = ParameterDirectionEnum.adParamOutput

    ' ToString(0, Length - 1) drops the trailing comma. With 16 columns the text is INSERT INTO
    ' [TranspSi] ([Empresa_TransSi],...) VALUES (?,...,?) followed by SELECT ? = SCOPE_IDENTITY().
    ' The lists are never empty because CreateParameters adds 16 non-identity parameters.
    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY()  ", _
                                    Me.QuerySource, _
                                    camposInsert.ToString(0, camposInsert.Length - 1), _
                                    parametrosInsert.ToString(0, parametrosInsert.Length - 1), _
                                    "?")
    Return cmd
  End Function
  
  ''' <summary>
  ''' Builds the UPDATE from the full parameter set; the SQL text comes from the base GetSQLUpdate,
  ''' which receives the same collection the command will bind.
  ''' </summary>
  Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
    Dim cmd as UAUADODB.Command = New UAUADODB.Command
    cmd.CommandType = CommandTypeEnum.adCmdText
    
    CreateParameters(cmd)

    ' The command text is built after CreateParameters so GetSQLUpdate sees all 17 parameters in
    ' their fixed order.
    cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
    
    Return cmd
  End Function
  
  ''' <summary>
  ''' Builds the DELETE with only the key parameter; the row is chosen by the base class's
  ''' primary-key predicate.
  ''' </summary>
  Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
    Dim parametrosDelete As System.Text.StringBuilder = New System.Text.StringBuilder()
    Dim cmd as UAUADODB.Command = New UAUADODB.Command
    cmd.CommandType = CommandTypeEnum.adCmdText
    
    ' Only @Num_TransSi is needed, because the delete filters on the key alone.
    cmd.Parameters.Append(_TranspSi.Parameters.Num_TransSi)
    
    ' The declaration prefix is produced from the command's parameters and must come before the
    ' DELETE text appended next.
    cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
    ' Example text: the declarations, then DELETE FROM [TranspSi] WHERE, then whatever
    ' GetWherePrimaryKey returns.
    cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
    Return cmd
  End Function

  ''' <summary>
  ''' Appends one parameter per column in a fixed order shared by insert and update. Num_TransSi
  ''' must remain last, because GetInsertCommand puts the identity placeholder after all the others.
  ''' </summary>
  Private Sub CreateParameters(cmd As UAUADODB.Command)
    cmd.Parameters.Append(_TranspSi.Parameters.Empresa_TransSi)
    cmd.Parameters.Append(_TranspSi.Parameters.Numcot_TransSi)
    cmd.Parameters.Append(_TranspSi.Parameters.CodIns_TransSi)
    cmd.Parameters.Append(_TranspSi.Parameters.CondPag_TransSi)
    cmd.Parameters.Append(_TranspSi.Parameters.CodForn_TransSi)
    cmd.Parameters.Append(_TranspSi.Parameters.CapIns_TransSi)
    cmd.Parameters.Append(_TranspSi.Parameters.Obra_TransSi)
    cmd.Parameters.Append(_TranspSi.Parameters.Item_TransSi)
    cmd.Parameters.Append(_TranspSi.Parameters.Serv_TransSi)
    cmd.Parameters.Append(_TranspSi.Parameters.Prod_TransSi)
    cmd.Parameters.Append(_TranspSi.Parameters.Contrato_TransSi)
    cmd.Parameters.Append(_TranspSi.Parameters.Mes_TransSi)
    cmd.Parameters.Append(_TranspSi.Parameters.InsPl_TransSi)
    cmd.Parameters.Append(_TranspSi.Parameters.Valor_TransSi)
    cmd.Parameters.Append(_TranspSi.Parameters.NumContServico_TransSi)
    cmd.Parameters.Append(_TranspSi.Parameters.ItemItensContrato_TransSi)
    ' Appended last so the identity parameter binds to the final "?" in the insert text.
    cmd.Parameters.Append(_TranspSi.Parameters.Num_TransSi)
  End Sub
  
  ''' <summary>
  ''' Names the single key column; the literal must equal ColumnNames.Num_TransSi.
  ''' </summary>
  Protected Overrides Function GetPrimaryKeyFields() As String()
    Return New String() {"Num_TransSi"}
  End Function
  
  ''' <summary>
  ''' Identity column name reported to the base class; it matches the parameter that
  ''' GetInsertCommand sets to output.
  ''' </summary>
  Protected Overrides Function GetIdentityField() As String
    Return "Num_TransSi"
  End Function

  ''' <summary>
  ''' Moves the cursor to a zero-based row by rewinding and stepping forward. Indexes at or past
  ''' RowCount go to the last row, and indexes at or below zero go to the first. Example: with 5
  ''' rows, Index 3 rewinds and calls MoveNext 3 times, ending on the fourth row; Index 9 ends on
  ''' the fifth.
  ''' </summary>
  Public Sub Item(Index as Integer)
    
    Dim i as Integer
    
    ' With an empty set, Index 0 takes this branch: Rewind runs and the loop from 0 to -2 executes
    ' no steps.
    If Index >= MyBase.RowCount Then 'positiona no fim'
      Me.Rewind()
      ' RowCount - 1 moves from the rewound position, so the cursor ends on the last row of the
      ' set.
      For i = 0 To (MyBase.RowCount - 2)
        Me.MoveNext()
      Next
      Return

    ElseIf Index <= 0 Then 'positiona no begin'
      
      ' Zero and negative indexes leave the cursor on the first row.
      Me.Rewind()
      Return

    End If
    
    'ultimo caso, qualquer outro acessa ordenadamente'
    
    Me.Rewind()
    ' Steps Index times from the first row; the cost grows with the index because each call starts
    ' from the beginning.
    For i = 0 To Index - 1
      Me.MoveNext()
    Next
  End Sub

  ''' <summary>
  ''' Wraps one JoinParameter from the entity's joins list and exposes per-column join conditions
  ''' for the joined TranspSi table. Conditions are stored in the JoinParameter's dictionary keyed
  ''' by column text, so lookups reuse existing entries instead of adding duplicates.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(false)>
  Public Class JoinClause
  
    Public Sub New(ByVal JParameter as JoinParameter)
      Me._joinparameter = JParameter
    End Sub
    
    ''' <summary>
    ''' The tear-off is built over the JoinParameter itself, not over this wrapper, so its
    ''' dictionary lookups share state with every other JoinClause wrapping the same JoinParameter.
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
    ''' Accessors that return the existing condition for a column when the dictionary has one, or
    ''' else create it with the Equal operand, tag it with the table name "TranspSi" and add it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class TearOffJoinParameter

      Public Sub New(ByVal clause As JoinParameter)
        Me._clause = clause
      End Sub
    
      Public ReadOnly Property Empresa_TransSi() As JoinCondition
        Get
          Dim where As JoinCondition = Nothing
          ' Keyed by the bare column name, which is also the key AddJoinCondition builds when
          ' FromJoinClause is Nothing, so the two routes return the same condition for a column.
          If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_TransSi) Then
            where =  Me._clause.JoinConditions.Item(ColumnNames.Empresa_TransSi)
          Else
            ' Only the first creation sets the operand and table tag; later reads return the
            ' stored condition unchanged.
            where = New JoinCondition(ColumnNames.Empresa_TransSi, Parameters.Empresa_TransSi,"",WhereParameter.Operand.Equal,False,Nothing,"TranspSi")
            Me._clause.AddJoinCondition(where)
          End If      
          Return where  
        End Get
      End Property
      
      Public ReadOnly Property Numcot_TransSi() As JoinCondition
        Get
          Dim where As JoinCondition = Nothing
          If Me._clause.JoinConditions.ContainsKey(ColumnNames.Numcot_TransSi) Then
            where =  Me._clause.JoinConditions.Item(ColumnNames.Numcot_TransSi)
          Else
            where = New JoinCondition(ColumnNames.Numcot_TransSi, Parameters.Numcot_TransSi,"",WhereParameter.Operand.Equal,False,Nothing,"TranspSi")
            Me._clause.AddJoinCondition(where)
          End If      
          Return where  
        End Get
      End Property
      
      Public ReadOnly Property CodIns_TransSi() As JoinCondition
        Get
          Dim where As JoinCondition = Nothing
          If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodIns_TransSi) Then
            where =  Me._clause.JoinConditions.Item(ColumnNames.CodIns_TransSi)
          Else
            where = New JoinCondition(ColumnNames.CodIns_TransSi, Parameters.CodIns_TransSi,"",WhereParameter.Operand.Equal,False,Nothing,"TranspSi")
            Me._clause.AddJoinCondition(where)
          End If      
          Return where  
        End Get
      End Property
      
      Public ReadOnly Property CondPag_TransSi() As JoinCondition
        Get
          Dim where As JoinCondition = Nothing
          If Me._clause.JoinConditions.ContainsKey(ColumnNames.CondPag_TransSi) Then
            where =  Me._clause.JoinConditions.Item(ColumnNames.CondPag_TransSi)
          Else
            where = New JoinCondition(ColumnNames.CondPag_TransSi, Parameters.CondPag_TransSi,"",WhereParameter.Operand.Equal,False,Nothing,"TranspSi")
            Me._clause.AddJoinCondition(where)
          End If      
          Return where  
        End Get
      End Property
      
      Public ReadOnly Property CodForn_TransSi() As JoinCondition
        Get
          Dim where As JoinCondition = Nothing
          If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodForn_TransSi) Then
            where =  Me._clause.JoinConditions.Item(ColumnNames.CodForn_TransSi)
          Else
            where = New JoinCondition(ColumnNames.CodForn_TransSi, Parameters.CodForn_TransSi,"",WhereParameter.Operand.Equal,False,Nothing,"TranspSi")
            Me._clause.AddJoinCondition(where)
          End If      
          Return where  
        End Get
      End Property
      
      Public ReadOnly Property CapIns_TransSi() As JoinCondition
        Get
          Dim where As JoinCondition = Nothing
          If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapIns_TransSi) Then
            where =  Me._clause.JoinConditions.Item(ColumnNames.CapIns_TransSi)
          Else
            where = New JoinCondition(ColumnNames.CapIns_TransSi, Parameters.CapIns_TransSi,"",WhereParameter.Operand.Equal,False,Nothing,"TranspSi")
            Me._clause.AddJoinCondition(where)
          End If      
          Return where  
        End Get
      End Property
      
      Public ReadOnly Property Obra_TransSi() As JoinCondition
        Get
          Dim where As JoinCondition = Nothing
          If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_TransSi) Then
            where =  Me._clause.JoinConditions.Item(ColumnNames.Obra_TransSi)
          Else
            where = New JoinCondition(ColumnNames.Obra_TransSi, Parameters.Obra_TransSi,"",WhereParameter.Operand.Equal,False,Nothing,"TranspSi")
            Me._clause.AddJoinCondition(where)
          End If      
          Return where  
        End Get
      End Property
      
      Public ReadOnly Property Item_TransSi() As JoinCondition
        Get
          Dim where As JoinCondition = Nothing
          If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_TransSi) Then
            where =  Me._clause.JoinConditions.Item(ColumnNames.Item_TransSi)
          Else
            where = New JoinCondition(ColumnNames.Item_TransSi, Parameters.Item_TransSi,"",WhereParameter.Operand.Equal,False,Nothing,"TranspSi")
            Me._clause.AddJoinCondition(where)
          End If      
          Return where  
        End Get
      End Property
      
      Public ReadOnly Property Serv_TransSi() As JoinCondition
        Get
          Dim where As JoinCondition = Nothing
          If Me._clause.JoinConditions.ContainsKey(ColumnNames.Serv_TransSi) Then
            where =  Me._clause.JoinConditions.Item(ColumnNames.Serv_TransSi)
          Else
            where = New JoinCondition(ColumnNames.Serv_TransSi, Parameters.Serv_TransSi,"",WhereParameter.Operand.Equal,False,Nothing,"TranspSi")
            Me._clause.AddJoinCondition(where)
          End If      
          Return where  
        End Get
      End Property
      
      Public ReadOnly Property Prod_TransSi() As JoinCondition
        Get
          Dim where As JoinCondition = Nothing
          If Me._clause.JoinConditions.ContainsKey(ColumnNames.Prod_TransSi) Then
            where =  Me._clause.JoinConditions.Item(ColumnNames.Prod_TransSi)
          Else
            where = New JoinCondition(ColumnNames.Prod_TransSi, Parameters.Prod_TransSi,"",WhereParameter.Operand.Equal,False,Nothing,"TranspSi")
            Me._clause.AddJoinCondition(where)
          End If      
          Return where  
        End Get
      End Property
      
      Public ReadOnly Property Contrato_TransSi() As JoinCondition
        Get
          Dim where As JoinCondition = Nothing
          If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_TransSi) Then
            where =  Me._clause.JoinConditions.Item(ColumnNames.Contrato_TransSi)
          Else
            where = New JoinCondition(ColumnNames.Contrato_TransSi, Parameters.Contrato_TransSi,"",WhereParameter.Operand.Equal,False,Nothing,"TranspSi")
            Me._clause.AddJoinCondition(where)
          End If      
          Return where  
        End Get
      End Property
      
      Public ReadOnly Property Mes_TransSi() As JoinCondition
        Get
          Dim where As JoinCondition = Nothing
          If Me._clause.JoinConditions.ContainsKey(ColumnNames.Mes_TransSi) Then
            where =  Me._clause.JoinConditions.Item(ColumnNames.Mes_TransSi)
          Else
            where = New JoinCondition(ColumnNames.Mes_TransSi, Parameters.Mes_TransSi,"",WhereParameter.Operand.Equal,False,Nothing,"TranspSi")
            Me._clause.AddJoinCondition(where)
          End If      
          Return where  
        End Get
      End Property
      
      Public ReadOnly Property InsPl_TransSi() As JoinCondition
        Get
          Dim where As JoinCondition = Nothing
          If Me._clause.JoinConditions.ContainsKey(ColumnNames.InsPl_TransSi) Then
            where =  Me._clause.JoinConditions.Item(ColumnNames.InsPl_TransSi)
          Else
            where = New JoinCondition(ColumnNames.InsPl_TransSi, Parameters.InsPl_TransSi,"",WhereParameter.Operand.Equal,False,Nothing,"TranspSi")
            Me._clause.AddJoinCondition(where)
          End If      
          Return where  
        End Get
      End Property
      
      Public ReadOnly Property Valor_TransSi() As JoinCondition
        Get
          Dim where As JoinCondition = Nothing
          If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_TransSi) Then
            where =  Me._clause.JoinConditions.Item(ColumnNames.Valor_TransSi)
          Else
            where = New JoinCondition(ColumnNames.Valor_TransSi, Parameters.Valor_TransSi,"",WhereParameter.Operand.Equal,False,Nothing,"TranspSi")
            Me._clause.AddJoinCondition(where)
          End If      
          Return where  
        End Get
      End Property
      
      Public ReadOnly Property Num_TransSi() As JoinCondition
        Get
          Dim where As JoinCondition = Nothing
          If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_TransSi) Then
            where =  Me._clause.JoinConditions.Item(ColumnNames.Num_TransSi)
          Else
            where = New JoinCondition(ColumnNames.Num_TransSi, Parameters.Num_TransSi,"",WhereParameter.Operand.Equal,False,Nothing,"TranspSi")
            Me._clause.AddJoinCondition(where)
          End If      
          Return where  
        End Get
      End Property
      
      Public ReadOnly Property NumContServico_TransSi() As JoinCondition
        Get
          Dim where As JoinCondition = Nothing
          If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumContServico_TransSi) Then
            where =  Me._clause.JoinConditions.Item(ColumnNames.NumContServico_TransSi)
          Else
            where = New JoinCondition(ColumnNames.NumContServico_TransSi, Parameters.NumContServico_TransSi,"",WhereParameter.Operand.Equal,False,Nothing,"TranspSi")
            Me._clause.AddJoinCondition(where)
          End If      
          Return where  
        End Get
      End Property
      
      Public ReadOnly Property ItemItensContrato_TransSi() As JoinCondition
        Get
          Dim where As JoinCondition = Nothing
          If Me._clause.JoinConditions.ContainsKey(ColumnNames.ItemItensContrato_TransSi) Then
            where =  Me._clause.JoinConditions.Item(ColumnNames.ItemItensContrato_TransSi)
          Else
            where = New JoinCondition(ColumnNames.ItemItensContrato_TransSi, Parameters.ItemItensContrato_TransSi,"",WhereParameter.Operand.Equal,False,Nothing,"TranspSi")
            Me._clause.AddJoinCondition(where)
          End If      
          Return where  
        End Get
      End Property
      
      Private _clause as JoinParameter
  
    End Class
      
    ''' <summary>
    ''' Delegates to the JoinParameter to add a column of the joined table to the result columns.
    ''' </summary>
    Public Sub AddResultColumn(ColumnName As String)
      Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
    End Sub
      
    ''' <summary>
    ''' Delegates to the JoinParameter to remove all result columns taken from the joined table.
    ''' </summary>
    Public Sub ClearResultColumn()
      Me._joinparameter.ClearResultColumnFromJoinedTable()
    End Sub
    
    ''' <summary>
    ''' Empties the shared condition dictionary and this wrapper's caches together, so cached
    ''' properties cannot hand back conditions that were removed.
    ''' </summary>
    Protected Sub ClearJoinConditions()
      Me._joinparameter.JoinConditions.Clear()
      Me._Empresa_TransSi_J = Nothing
      Me._Numcot_TransSi_J = Nothing
      Me._CodIns_TransSi_J = Nothing
      Me._CondPag_TransSi_J = Nothing
      Me._CodForn_TransSi_J = Nothing
      Me._CapIns_TransSi_J = Nothing
      Me._Obra_TransSi_J = Nothing
      Me._Item_TransSi_J = Nothing
      Me._Serv_TransSi_J = Nothing
      Me._Prod_TransSi_J = Nothing
      Me._Contrato_TransSi_J = Nothing
      Me._Mes_TransSi_J = Nothing
      Me._InsPl_TransSi_J = Nothing
      Me._Valor_TransSi_J = Nothing
      Me._Num_TransSi_J = Nothing
      Me._NumContServico_TransSi_J = Nothing
      Me._ItemItensContrato_TransSi_J = Nothing
    End Sub
    
    ''' <summary>
    ''' Adds or reuses a join condition for any parameter, optionally qualified by another join's
    ''' alias. The key depends on FromJoinClause, and Operand is applied only when a new condition
    ''' is created.
    ''' </summary>
    Public Overloads Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
      Dim jc As JoinCondition
      Dim coln as String
      
      ' Example: with a FromJoinClause whose alias is T2 and the parameter @Obra_TransSi, the key
      ' becomes "[T2].[Obra_TransSi]".
      If FromJoinClause IsNot Nothing Then
        coln = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
      Else 
        ' Without a source join the key is the bare column name, such as "Obra_TransSi".
        coln = ColumnParameter.Name.Replace("@","")
      End If
       
      ' A condition that already exists is returned as is, even if a different Operand was passed
      ' this time.
      If Me._joinparameter.JoinConditions.ContainsKey(coln) Then
        jc = Me._joinparameter.JoinConditions.Item(coln)
      Else
        ' New conditions get Nothing as the table tag, unlike the tear-off accessors, which pass
        ' "TranspSi".
        jc = New JoinCondition(coln, ColumnParameter, "", Operand, False, Nothing, Nothing)
        Me._joinparameter.AddJoinCondition(jc)
      End If
      
      Return jc
    End Function

    ''' <summary>
    ''' Cached per wrapper. Because JoinsProxy builds a new JoinClause on each indexer read, these
    ''' caches last only as long as the wrapper, while the dictionary keeps conditions from being
    ''' duplicated across wrappers.
    ''' </summary>
    Public ReadOnly Property Empresa_TransSi() As JoinCondition
      Get
        If _Empresa_TransSi_J Is Nothing Then
            _Empresa_TransSi_J = TearOff.Empresa_TransSi
        End If
        Return _Empresa_TransSi_J
      End Get
    End Property

    Public ReadOnly Property Numcot_TransSi() As JoinCondition
      Get
        If _Numcot_TransSi_J Is Nothing Then
            _Numcot_TransSi_J = TearOff.Numcot_TransSi
        End If
        Return _Numcot_TransSi_J
      End Get
    End Property

    Public ReadOnly Property CodIns_TransSi() As JoinCondition
      Get
        If _CodIns_TransSi_J Is Nothing Then
            _CodIns_TransSi_J = TearOff.CodIns_TransSi
        End If
        Return _CodIns_TransSi_J
      End Get
    End Property

    Public ReadOnly Property CondPag_TransSi() As JoinCondition
      Get
        If _CondPag_TransSi_J Is Nothing Then
            _CondPag_TransSi_J = TearOff.CondPag_TransSi
        End If
        Return _CondPag_TransSi_J
      End Get
    End Property

    Public ReadOnly Property CodForn_TransSi() As JoinCondition
      Get
        If _CodForn_TransSi_J Is Nothing Then
            _CodForn_TransSi_J = TearOff.CodForn_TransSi
        End If
        Return _CodForn_TransSi_J
      End Get
    End Property

    Public ReadOnly Property CapIns_TransSi() As JoinCondition
      Get
        If _CapIns_TransSi_J Is Nothing Then
            _CapIns_TransSi_J = TearOff.CapIns_TransSi
        End If
        Return _CapIns_TransSi_J
      End Get
    End Property

    Public ReadOnly Property Obra_TransSi() As JoinCondition
      Get
        If _Obra_TransSi_J Is Nothing Then
            _Obra_TransSi_J = TearOff.Obra_TransSi
        End If
        Return _Obra_TransSi_J
      End Get
    End Property

    Public ReadOnly Property Item_TransSi() As JoinCondition
      Get
        If _Item_TransSi_J Is Nothing Then
            _Item_TransSi_J = TearOff.Item_TransSi
        End If
        Return _Item_TransSi_J
      End Get
    End Property

    Public ReadOnly Property Serv_TransSi() As JoinCondition
      Get
        If _Serv_TransSi_J Is Nothing Then
            _Serv_TransSi_J = TearOff.Serv_TransSi
        End If
        Return _Serv_TransSi_J
      End Get
    End Property

    Public ReadOnly Property Prod_TransSi() As JoinCondition
      Get
        If _Prod_TransSi_J Is Nothing Then
            _Prod_TransSi_J = TearOff.Prod_TransSi
        End If
        Return _Prod_TransSi_J
      End Get
    End Property

    Public ReadOnly Property Contrato_TransSi() As JoinCondition
      Get
        If _Contrato_TransSi_J Is Nothing Then
            _Contrato_TransSi_J = TearOff.Contrato_TransSi
        End If
        Return _Contrato_TransSi_J
      End Get
    End Property

    Public ReadOnly Property Mes_TransSi() As JoinCondition
      Get
        If _Mes_TransSi_J Is Nothing Then
            _Mes_TransSi_J = TearOff.Mes_TransSi
        End If
        Return _Mes_TransSi_J
      End Get
    End Property

    Public ReadOnly Property InsPl_TransSi() As JoinCondition
      Get
        If _InsPl_TransSi_J Is Nothing Then
            _InsPl_TransSi_J = TearOff.InsPl_TransSi
        End If
        Return _InsPl_TransSi_J
      End Get
    End Property

    Public ReadOnly Property Valor_TransSi() As JoinCondition
      Get
        If _Valor_TransSi_J Is Nothing Then
            _Valor_TransSi_J = TearOff.Valor_TransSi
        End If
        Return _Valor_TransSi_J
      End Get
    End Property

    Public ReadOnly Property Num_TransSi() As JoinCondition
      Get
        If _Num_TransSi_J Is Nothing Then
            _Num_TransSi_J = TearOff.Num_TransSi
        End If
        Return _Num_TransSi_J
      End Get
    End Property

    Public ReadOnly Property NumContServico_TransSi() As JoinCondition
      Get
        If _NumContServico_TransSi_J Is Nothing Then
            _NumContServico_TransSi_J = TearOff.NumContServico_TransSi
        End If
        Return _NumContServico_TransSi_J
      End Get
    End Property

    Public ReadOnly Property ItemItensContrato_TransSi() As JoinCondition
      Get
        If _ItemItensContrato_TransSi_J Is Nothing Then
            _ItemItensContrato_TransSi_J = TearOff.ItemItensContrato_TransSi
        End If
        Return _ItemItensContrato_TransSi_J
      End Get
    End Property

    Private _Empresa_TransSi_J As JoinCondition = Nothing
    Private _Numcot_TransSi_J As JoinCondition = Nothing
    Private _CodIns_TransSi_J As JoinCondition = Nothing
    Private _CondPag_TransSi_J As JoinCondition = Nothing
    Private _CodForn_TransSi_J As JoinCondition = Nothing
    Private _CapIns_TransSi_J As JoinCondition = Nothing
    Private _Obra_TransSi_J As JoinCondition = Nothing
    Private _Item_TransSi_J As JoinCondition = Nothing
    Private _Serv_TransSi_J As JoinCondition = Nothing
    Private _Prod_TransSi_J As JoinCondition = Nothing
    Private _Contrato_TransSi_J As JoinCondition = Nothing
    Private _Mes_TransSi_J As JoinCondition = Nothing
    Private _InsPl_TransSi_J As JoinCondition = Nothing
    Private _Valor_TransSi_J As JoinCondition = Nothing
    Private _Num_TransSi_J As JoinCondition = Nothing
    Private _NumContServico_TransSi_J As JoinCondition = Nothing
    Private _ItemItensContrato_TransSi_J As JoinCondition = Nothing

    Private _joinparameter As JoinParameter
    Private _tearOff as TearOffJoinParameter

  End Class

  ''' <summary>
  ''' List of join parameters that hands callers JoinClause wrappers instead of raw JoinParameter
  ''' entries.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(false)>   
  Public Class JoinsProxy
      Inherits ListJoinsParameter

      ''' <summary>
      ''' Returns Nothing when the alias is absent, so callers must check before using the result.
      ''' </summary>
      Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
          Get
              If Me.Contains(JoinedAlias) Then
                  ' A new wrapper is created on every read; only state inside the JoinParameter
                  ' survives between reads.
                  Return New JoinClause(MyBase.Item(JoinedAlias))
              Else
                  Return Nothing
              End If
          End Get
      End Property

  End Class

  Private _joins as JoinsProxy
  ''' <summary>
  ''' Created once per entity; the first read also hands the list to Query.SetJoins, so joins added
  ''' later through this object reach the query.
  ''' </summary>
  Public ReadOnly Property Joins() As JoinsProxy
      Get
          If _joins Is Nothing Then
              _joins = new JoinsProxy()
              ' SetJoins runs only inside this branch, once per entity, when the list is first
              ' created.
              Me.Query.SetJoins(_joins)        
          End If
          Return _joins
      End Get
  End Property
  
  ''' <summary>
  ''' Runs the required-field check; any exception passes through unchanged to AddNew, Insert or
  ''' Alter.
  ''' </summary>
  Private Sub ValidaDados(objTranspSiInfo As TranspSiInfo)
      Try
          ValidaDadosNotNull(objTranspSiInfo)
      Catch
          Throw
      End Try
  End Sub

  Private Sub ValidaDELETE(ByVal Num_TransSi As Long)
  End Sub

  ''' <summary>
  ''' Collects the names of required fields that are unset and throws one ExceptionValoresInvalidos
  ''' that lists them all. String fields count as unset only when Nothing; an empty string passes.
  ''' Numeric fields are not checked here.
  ''' </summary>
  Private Sub ValidaDadosNotNull(objTranspSiInfo As TranspSiInfo)
      Dim strCampos As String = ""
      Try

          ' Each missing name is followed by a comma. Example: CodIns and Obra both Nothing give
          ' "CodIns_TransSi,Obra_TransSi,".
          If objTranspSiInfo.CodIns_TransSi Is Nothing Then
              strCampos += "CodIns_TransSi,"
          End If

          If objTranspSiInfo.CapIns_TransSi Is Nothing Then
              strCampos += "CapIns_TransSi,"
          End If

          If objTranspSiInfo.Obra_TransSi Is Nothing Then
              strCampos += "Obra_TransSi,"
          End If

          If objTranspSiInfo.Item_TransSi Is Nothing Then
              strCampos += "Item_TransSi,"
          End If

          If objTranspSiInfo.Serv_TransSi Is Nothing Then
              strCampos += "Serv_TransSi,"
          End If

          ' A VB date literal holding only a time has a date part of 1/1/0001, so this equals the
          ' default Date and catches an info object whose month was never set.
          If objTranspSiInfo.Mes_TransSi = #12:00:00 AM# Then
              strCampos += "Mes_TransSi,"
          End If

          If objTranspSiInfo.InsPl_TransSi Is Nothing Then
              strCampos += "InsPl_TransSi,"
          End If

          ' The exception is raised only after every field has been checked, so a caller sees all
          ' missing fields in one message.
          If strCampos <> "" Then Throw New ExceptionValoresInvalidos("", strCampos)
             
      Catch
          Throw
      End Try
  End Sub

  ''' <summary>
  ''' Validates the info, then writes it into either the matching existing row or a new row.
  ''' Num_TransSi is used only to find the row and is not copied into it.
  ''' </summary>
  Public Overloads Sub AddNew(objTranspSiInfo As TranspSiInfo)
      Try
          Me.ValidaDados(objTranspSiInfo)

          ' With rows already loaded, the key is looked up first, so AddNew on a known key
          ' overwrites that row instead of adding a second copy.
          If MyBase.RowCount <> 0 Then
              FindByPrimaryKey(objTranspSiInfo)
              ' EOF after the search means no row matched, so a new row is added before the fields
              ' are assigned.
              If Me.DefaultView.Eof Then
                  MyBase.AddNew()
              End If
          Else
              MyBase.AddNew()
          End If

          ' These assignments go to the current row, which is either the row just found or the one
          ' just added.
          Me.Empresa_TransSi = objTranspSiInfo.Empresa_TransSi
          Me.Numcot_TransSi = objTranspSiInfo.Numcot_TransSi
          Me.CodIns_TransSi = objTranspSiInfo.CodIns_TransSi
          Me.CondPag_TransSi = objTranspSiInfo.CondPag_TransSi
          Me.CodForn_TransSi = objTranspSiInfo.CodForn_TransSi
          Me.CapIns_TransSi = objTranspSiInfo.CapIns_TransSi
          Me.Obra_TransSi = objTranspSiInfo.Obra_TransSi
          Me.Item_TransSi = objTranspSiInfo.Item_TransSi
          Me.Serv_TransSi = objTranspSiInfo.Serv_TransSi
          Me.Prod_TransSi = objTranspSiInfo.Prod_TransSi
          Me.Contrato_TransSi = objTranspSiInfo.Contrato_TransSi
          Me.Mes_TransSi = objTranspSiInfo.Mes_TransSi
          Me.InsPl_TransSi = objTranspSiInfo.InsPl_TransSi
          Me.Valor_TransSi = objTranspSiInfo.Valor_TransSi
          ' The two nullable columns follow the info's own null state, so a null in the info
          ' becomes a null in the row instead of a default number.
          If objTranspSiInfo.IsColumnNull(objTranspSiInfo.ColumnNames().NumContServico_TransSi) Then
              Me.SetColumnNull(objTranspSiInfo.ColumnNames().NumContServico_TransSi)
          Else
              Me.NumContServico_TransSi = objTranspSiInfo.NumContServico_TransSi
          End If

          If objTranspSiInfo.IsColumnNull(objTranspSiInfo.ColumnNames().ItemItensContrato_TransSi) Then
              Me.SetColumnNull(objTranspSiInfo.ColumnNames().ItemItensContrato_TransSi)
          Else
              Me.ItemItensContrato_TransSi = objTranspSiInfo.ItemItensContrato_TransSi
          End If

      Catch
          Throw
      End Try
  End Sub
  
  ''' <summary>
  ''' Validates, inserts through the base class, then returns Num_TransSi as read from the info
  ''' after that call.
  ''' </summary>
  Public Function Insert(objTranspSiInfo As TranspSiInfo) As Integer
      Dim expNum_TransSi As Long
      Try
          Me.ValidaDados(objTranspSiInfo)
          Call MyBase.Insert(objTranspSiInfo)
          expNum_TransSi = objTranspSiInfo.Num_TransSi
          ' CInt narrows the Long key; values outside the Integer range raise an OverflowException
          ' here.
          Return CInt(expNum_TransSi)
      Catch
          Throw
      End Try
  End Function
  
  ''' <summary>
  ''' Validates with the same rules as insert, then hands the info to the base Alter.
  ''' </summary>
  Public Sub Alter(objTranspSiInfo As TranspSiInfo)
      Try
          Call Me.ValidaDados(objTranspSiInfo)
          Call MyBase.Alter(objTranspSiInfo)
      Catch
          Throw
      End Try
  End Sub

  ''' <summary>
  ''' Builds an info object carrying only the key and delegates to the overload that takes an info
  ''' object, so both delete paths share one body.
  ''' </summary>
  Public Overloads Sub Delete(ByVal Num_TransSi As Long)
      Try
          Call Me.ValidaDELETE(Num_TransSi)
          Dim objTranspSiInfo As TranspSiInfo = new TranspSiInfo
          objTranspSiInfo.Num_TransSi = Num_TransSi
          Me.Delete(objTranspSiInfo)

      Catch
          Throw
      End Try
  End Sub
  
  ''' <summary>
  ''' Deletes the row in the database through the base class, then removes the same key from the
  ''' loaded row set while keeping the caller's position and filter.
  ''' </summary>
  Public Overloads Sub Delete(objTranspSiInfo As TranspSiInfo)
      Dim objTranspSi As TranspSi = new TranspSi
      Try
          Call Me.ValidaDELETE(objTranspSiInfo.Num_TransSi)
          ' The database delete runs first; the local row set is touched only if it returns
          ' without throwing.
          Call MyBase.Delete(objTranspSiInfo)
          ' With no rows loaded there is nothing to synchronize locally.
          If MyBase.RowCount <> 0 Then
              ' Saves the current position and filter, because the search below moves the cursor;
              ' RestaurarPosicaoFiltro puts them back afterwards.
              Me.ArmazenarPosicaoEFiltro()
              Dim objTranspSiInfoLocal As New TranspSiInfo
              objTranspSiInfoLocal.Num_TransSi = objTranspSiInfo.Num_TransSi
              ' The search uses a separate info object holding only the key, so the caller's
              ' object is not used for the lookup.
              Me.FindByPrimaryKey(objTranspSiInfoLocal)
      
              If Not Me.DefaultView.Eof Then
                  ' Removes only the current row found by the search, then accepts that change so
                  ' it is not queued as a pending delete.
                  Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                  Me.AcceptChanges(AffectEnum.adAffectCurrent)
              End If
              ' Runs whether or not the key was found, so the caller's view returns to where it
              ' was.
              Me.RestaurarPosicaoFiltro()
          End If

      Catch
          Throw
      End Try
  End Sub
  
  ''' <summary>
  ''' Copies the current row into a new TranspSiInfo. The guard fails when the view is at EOF or
  ''' BOF, which for ADO means no current row. In that case every field of the result keeps its
  ''' default.
  ''' </summary>
  Public Function GetInfoData() As TranspSiInfo
      Dim objTranspSiInfo As New TranspSiInfo

      If Not Me.DefaultView.Eof AndAlso Not Me.DefaultView.BOF Then

          objTranspSiInfo.Empresa_TransSi = Me.Empresa_TransSi 
          objTranspSiInfo.Numcot_TransSi = Me.Numcot_TransSi 
          objTranspSiInfo.CodIns_TransSi = Me.CodIns_TransSi 
          objTranspSiInfo.CondPag_TransSi = Me.CondPag_TransSi 
          objTranspSiInfo.CodForn_TransSi = Me.CodForn_TransSi 
          objTranspSiInfo.CapIns_TransSi = Me.CapIns_TransSi 
          objTranspSiInfo.Obra_TransSi = Me.Obra_TransSi 
          objTranspSiInfo.Item_TransSi = Me.Item_TransSi 
          objTranspSiInfo.Serv_TransSi = Me.Serv_TransSi 
          objTranspSiInfo.Prod_TransSi = Me.Prod_TransSi 
          objTranspSiInfo.Contrato_TransSi = Me.Contrato_TransSi 
          objTranspSiInfo.Mes_TransSi = Me.Mes_TransSi 
          objTranspSiInfo.InsPl_TransSi = Me.InsPl_TransSi 
          objTranspSiInfo.Valor_TransSi = Me.Valor_TransSi 
          objTranspSiInfo.Num_TransSi = Me.Num_TransSi 
          ' The two nullable columns are copied only when not null; otherwise the info keeps its
          ' own default for them.
          If Not Me.IsColumnNull(ColumnNames.NumContServico_TransSi) Then
              objTranspSiInfo.NumContServico_TransSi = Me.NumContServico_TransSi 
          End If

          If Not Me.IsColumnNull(ColumnNames.ItemItensContrato_TransSi) Then
              objTranspSiInfo.ItemItensContrato_TransSi = Me.ItemItensContrato_TransSi 
          End If

      End If

      Return objTranspSiInfo
  End Function

  ''' <summary>
  ''' COM-visible mirror of ColumnNames that exposes each constant as a read-only instance property;
  ''' ColumnNamesCOM returns one cached instance.
  ''' </summary>
  <Microsoft.VisualBasic.ComClass()> _
  Public Class TranspSiColumnNames

    Public ReadOnly Property Empresa_TransSi() As String
      Get
        Return ColumnNames.Empresa_TransSi
      End Get
    End Property

    Public ReadOnly Property Numcot_TransSi() As String
      Get
        Return ColumnNames.Numcot_TransSi
      End Get
    End Property

    Public ReadOnly Property CodIns_TransSi() As String
      Get
        Return ColumnNames.CodIns_TransSi
      End Get
    End Property

    Public ReadOnly Property CondPag_TransSi() As String
      Get
        Return ColumnNames.CondPag_TransSi
      End Get
    End Property

    Public ReadOnly Property CodForn_TransSi() As String
      Get
        Return ColumnNames.CodForn_TransSi
      End Get
    End Property

    Public ReadOnly Property CapIns_TransSi() As String
      Get
        Return ColumnNames.CapIns_TransSi
      End Get
    End Property

    Public ReadOnly Property Obra_TransSi() As String
      Get
        Return ColumnNames.Obra_TransSi
      End Get
    End Property

    Public ReadOnly Property Item_TransSi() As String
      Get
        Return ColumnNames.Item_TransSi
      End Get
    End Property

    Public ReadOnly Property Serv_TransSi() As String
      Get
        Return ColumnNames.Serv_TransSi
      End Get
    End Property

    Public ReadOnly Property Prod_TransSi() As String
      Get
        Return ColumnNames.Prod_TransSi
      End Get
    End Property

    Public ReadOnly Property Contrato_TransSi() As String
      Get
        Return ColumnNames.Contrato_TransSi
      End Get
    End Property

    Public ReadOnly Property Mes_TransSi() As String
      Get
        Return ColumnNames.Mes_TransSi
      End Get
    End Property

    Public ReadOnly Property InsPl_TransSi() As String
      Get
        Return ColumnNames.InsPl_TransSi
      End Get
    End Property

    Public ReadOnly Property Valor_TransSi() As String
      Get
        Return ColumnNames.Valor_TransSi
      End Get
    End Property

    Public ReadOnly Property Num_TransSi() As String
      Get
        Return ColumnNames.Num_TransSi
      End Get
    End Property

    Public ReadOnly Property NumContServico_TransSi() As String
      Get
        Return ColumnNames.NumContServico_TransSi
      End Get
    End Property

    Public ReadOnly Property ItemItensContrato_TransSi() As String
      Get
        Return ColumnNames.ItemItensContrato_TransSi
      End Get
    End Property

  End Class

  ''' <summary>
  ''' Backing fields for the lazily created Where and Aggregate helpers; they are created on first
  ''' access.
  ''' </summary>
  Private _whereClause As WhereClause = Nothing
  Private _aggregateClause As AggregateClause = Nothing       

  ''' <summary>
  ''' Cache for ColumnNamesCOM, created on first call and reused afterwards.
  ''' </summary>
  Private ati As TranspSiColumnNames 
End Class
