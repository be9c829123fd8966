' Maps the ItensManut table onto a recordset entity built on SqlClientEntity. Typed properties
' read and write the current row's columns, and the s_ properties convert those columns to and
' from text, with empty text standing for null. The ColumnNames, Parameters and key definitions
' feed the SELECT, INSERT, UPDATE and DELETE text this class builds for the base class. The nested
' Where, Aggregate and Joins builders register conditions on the entity's shared Query; each
' offers a cached form that adds a column once and a TearOff form that adds on every read. AddNew,
' Insert, Alter and Delete validate an ItensManutInfo and keep the loaded rows in step with the
' database, while GetInfoData copies the current row back out.
Imports Talledex.UAU.DAL
Imports System.Text
Imports UAUADODB
''' <summary>
''' Declared MustInherit, so only a derived class is ever created. Each instance owns one loaded
''' recordset from the base class, plus builders that are created on demand below: the COM column
''' names, Where, Aggregate and Joins. None of them is shared with another instance.
''' </summary>
Public MustInherit Class _ItensManut
    Inherits SqlClientEntity

  ''' <summary>
  ''' QuerySource is the table name used in every statement this class builds.
  ''' </summary>
  Sub New()
    ' This runs before anything else on the instance, so every statement built later finds the
    ' table name already set. LoadAll, LoadByPrimaryKey, GetInsertCommand, GetDeleteCommand and
    ' each TearOff where condition read QuerySource. A derived class that changes it after
    ' construction therefore redirects all of them at once.
    MyBase.QuerySource = "ItensManut"
  End Sub
  ''' <summary>
  ''' Adds an empty row through the base class with no key check. The overload that takes an info
  ''' object searches by key first.
  ''' </summary>
  Public Overrides Sub AddNew()
    ' Only forwards to the base. The AddNew overload that takes an ItensManutInfo calls
    ' MyBase.AddNew directly, so a further override of this parameterless form in a derived class
    ' does not change how that overload adds rows.
    MyBase.AddNew()
  End Sub

  ''' <summary>
  ''' Loads every row of the table with no filter and no parameters.
  ''' </summary>
  Public Function LoadAll() As Boolean
    ' The table name is concatenated without brackets, and Nothing is passed for the parameter
    ' collection, so the text carries no parameter declarations. The Boolean is passed on from
    ' LoadFromSql unchanged.
    Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
  End Function
  ''' <summary>
  ''' Loads at most the row matching the three-part key. Returns the base class result of
  ''' LoadFromSql.
  ''' </summary>
  Public Overridable Function LoadByPrimaryKey(ByVal NumMnt_ItensMnt As Int32, ByVal NumPat_ItensMnt As Int32, ByVal Num_ItensMnt As Int32) As Boolean
    ' ListDictionary enumerates its entries in insertion order. The key values are therefore
    ' handed on as Num, NumMnt, NumPat, which is neither the NumMnt, NumPat, Num order of
    ' GetPrimaryKeyFields nor the order of this method's own arguments.
    Dim parms As New System.Collections.Specialized.ListDictionary()
    Dim sSqlString As String = ""
    ' Each entry's key is a fresh Parameter object from the Parameters class, carrying a name,
    ' type and size, and its value is the matching argument. For a call LoadByPrimaryKey(10, 3, 1)
    ' the pairs are @Num_ItensMnt 1, @NumMnt_ItensMnt 10 and @NumPat_ItensMnt 3.
    parms.Add(_ItensManut.Parameters.Num_ItensMnt, Num_ItensMnt)
    parms.Add(_ItensManut.Parameters.NumMnt_ItensMnt, NumMnt_ItensMnt)
    parms.Add(_ItensManut.Parameters.NumPat_ItensMnt, NumPat_ItensMnt)
    ' The parameter declarations come first in the text, so the SELECT that follows can refer to
    ' the parameters by name.
    Dim sSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
    ' sSqlString is still empty at this point, so this text ends at "WHERE ". The key condition is
    ' fetched on the next line and appended when the command runs.
    sSql = sSql & "SELECT * FROM [" & MyBase.QuerySource & "] " & "WHERE " & sSqlString
    sSqlString = Me.GetWherePrimaryKey()
    ' The text from GetWherePrimaryKey is appended to the declaration block and the SELECT built
    ' above. The same parms dictionary goes along, so the declared parameters carry the three key
    ' values. The method adds no check of its own on how many rows came back and returns
    ' LoadFromSql's result as it is.
    Return MyBase.LoadFromSql(sSql & sSqlString, parms, CommandTypeEnum.adCmdText)
  End Function
  ''' <summary>
  ''' The column names are created on first request and the same instance is reused afterwards.
  ''' </summary>
  Private yy As ItensManutColumnNames
  ''' <summary>
  ''' ColumnNames is hidden from COM, so COM callers read the same names through this ComClass
  ''' instance.
  ''' </summary>
  Public Function ColumnNamesCOM() As ItensManutColumnNames
    If yy Is Nothing Then yy = New ItensManutColumnNames()
    Return yy
  End Function

#Region "ColumnNames"
  ''' <summary>
  ''' Column names as constants for .NET callers. Every value must match the table column exactly,
  ''' because these strings end up in the SQL text.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
    ''' <summary>
    ''' Const values are copied into each caller's compiled code, so every assembly that uses a
    ''' value must be rebuilt after it changes here. The same strings feed GetField, IsColumnNull,
    ''' SetColumnNull and the Where, Aggregate and Join builders, so a single wrong value breaks all
    ''' of these for that column.
    ''' </summary>
    Public Const Num_ItensMnt As String = "Num_ItensMnt"
    Public Const NumMnt_ItensMnt As String = "NumMnt_ItensMnt"
    Public Const NumPat_ItensMnt As String = "NumPat_ItensMnt"
    ''' <summary>
    ''' CodIns, Obra, Insumo and CodUn are the text columns whose parameters declare a fixed VarChar
    ''' size: 10, 5, 10 and 5. UsrAlt is VarChar 50, and Obs is NText.
    ''' </summary>
    Public Const CodIns_ItensMnt As String = "CodIns_ItensMnt"
    Public Const Qtde_ItensMnt As String = "Qtde_ItensMnt"
    Public Const PrecoUnit_ItensMnt As String = "PrecoUnit_ItensMnt"
    Public Const UsrAlt_ItensMnt As String = "UsrAlt_ItensMnt"
    Public Const DataAlt_ItensMnt As String = "DataAlt_ItensMnt"
    Public Const Tipo_ItensMnt As String = "Tipo_ItensMnt"
    Public Const Obs_ItensMnt As String = "Obs_ItensMnt"
    Public Const Anexos_ItensMnt As String = "Anexos_ItensMnt"
    Public Const PorcServ_ItensMnt As String = "PorcServ_ItensMnt"
    Public Const NumProcPag_ItensMnt As String = "NumProcPag_ItensMnt"
    Public Const Empresa_ItensMnt As String = "Empresa_ItensMnt"
    Public Const Obra_ItensMnt As String = "Obra_ItensMnt"
    Public Const Insumo_ItensMnt As String = "Insumo_ItensMnt"
    Public Const NumPedido_ItensMnt As String = "NumPedido_ItensMnt"
    Public Const ItemPed_ItensMnt As String = "ItemPed_ItensMnt"
    Public Const Cotar_ItensMnt As String = "Cotar_ItensMnt"
    Public Const CodUn_ItensMnt As String = "CodUn_ItensMnt"
    Public Const CodRevGer_ItensMnt As String = "CodRevGer_ItensMnt"
    Public Const NumPatRevProg_ItensMnt As String = "NumPatRevProg_ItensMnt"
    Public Const NumRevProg_ItensMnt As String = "NumRevProg_ItensMnt"
  End Class
  ''' <summary>
  ''' COM-visible mirror of ColumnNames; each property returns the matching constant.
  ''' </summary>
  <ComClass()> Public Class ItensManutColumnNames
    ''' <summary>
    ''' These are read-only instance properties rather than Const because ComClass publishes
    ''' instance members to COM. Each getter returns the matching ColumnNames constant, so a column
    ''' added to ColumnNames also needs a property here before COM callers can see it.
    ''' </summary>
    Public ReadOnly Property Num_ItensMnt() As String
      Get
        Return ColumnNames.Num_ItensMnt
      End Get
    End Property
    Public ReadOnly Property NumMnt_ItensMnt() As String
      Get
        Return ColumnNames.NumMnt_ItensMnt
      End Get
    End Property
    Public ReadOnly Property NumPat_ItensMnt() As String
      Get
        Return ColumnNames.NumPat_ItensMnt
      End Get
    End Property
    Public ReadOnly Property CodIns_ItensMnt() As String
      Get
        Return ColumnNames.CodIns_ItensMnt
      End Get
    End Property
    Public ReadOnly Property Qtde_ItensMnt() As String
      Get
        Return ColumnNames.Qtde_ItensMnt
      End Get
    End Property
    Public ReadOnly Property PrecoUnit_ItensMnt() As String
      Get
        Return ColumnNames.PrecoUnit_ItensMnt
      End Get
    End Property
    Public ReadOnly Property UsrAlt_ItensMnt() As String
      Get
        Return ColumnNames.UsrAlt_ItensMnt
      End Get
    End Property
    Public ReadOnly Property DataAlt_ItensMnt() As String
      Get
        Return ColumnNames.DataAlt_ItensMnt
      End Get
    End Property
    Public ReadOnly Property Tipo_ItensMnt() As String
      Get
        Return ColumnNames.Tipo_ItensMnt
      End Get
    End Property
    Public ReadOnly Property Obs_ItensMnt() As String
      Get
        Return ColumnNames.Obs_ItensMnt
      End Get
    End Property
    Public ReadOnly Property Anexos_ItensMnt() As String
      Get
        Return ColumnNames.Anexos_ItensMnt
      End Get
    End Property
    Public ReadOnly Property PorcServ_ItensMnt() As String
      Get
        Return ColumnNames.PorcServ_ItensMnt
      End Get
    End Property
    Public ReadOnly Property NumProcPag_ItensMnt() As String
      Get
        Return ColumnNames.NumProcPag_ItensMnt
      End Get
    End Property
    Public ReadOnly Property Empresa_ItensMnt() As String
      Get
        Return ColumnNames.Empresa_ItensMnt
      End Get
    End Property
    Public ReadOnly Property Obra_ItensMnt() As String
      Get
        Return ColumnNames.Obra_ItensMnt
      End Get
    End Property
    Public ReadOnly Property Insumo_ItensMnt() As String
      Get
        Return ColumnNames.Insumo_ItensMnt
      End Get
    End Property
    Public ReadOnly Property NumPedido_ItensMnt() As String
      Get
        Return ColumnNames.NumPedido_ItensMnt
      End Get
    End Property
    Public ReadOnly Property ItemPed_ItensMnt() As String
      Get
        Return ColumnNames.ItemPed_ItensMnt
      End Get
    End Property
    Public ReadOnly Property Cotar_ItensMnt() As String
      Get
        Return ColumnNames.Cotar_ItensMnt
      End Get
    End Property
    Public ReadOnly Property CodUn_ItensMnt() As String
      Get
        Return ColumnNames.CodUn_ItensMnt
      End Get
    End Property
    Public ReadOnly Property CodRevGer_ItensMnt() As String
      Get
        Return ColumnNames.CodRevGer_ItensMnt
      End Get
    End Property
    Public ReadOnly Property NumPatRevProg_ItensMnt() As String
      Get
        Return ColumnNames.NumPatRevProg_ItensMnt
      End Get
    End Property
    ''' <summary>
    ''' This is the last of the 23 properties, matching the last constant in ColumnNames. Keeping
    ''' both lists in the same order makes a missing entry easy to spot.
    ''' </summary>
    Public ReadOnly Property NumRevProg_ItensMnt() As String
      Get
        Return ColumnNames.NumRevProg_ItensMnt
      End Get
    End Property
  End Class
#End Region

#Region "Properties"
  ''' <summary>
  ''' Holds one Field slot per column, which the typed and s_ properties hand to GetField.
  ''' </summary>
  Private fields As New MyFields()
  ''' <summary>
  ''' Every typed property passes the field cached in MyFields together with the column name to
  ''' GetField. The ColumnNames constant must match the table column exactly.
  ''' </summary>
  Public Overridable Property Num_ItensMnt As Int32
    Get
      ' GetField receives the cached slot and the column name and gives the field for the current
      ' row; GetInteger then turns its value into an Int32. How a null column converts is decided
      ' by GetInteger, so code that must tell null from a stored value should check IsColumnNull
      ' or read s_Num_ItensMnt, which returns String.Empty for null.
      Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_ItensMnt, ColumnNames.Num_ItensMnt))
    End Get
    Set(Value As Int32)
      ' The setter calls Me.SetInteger, while the getter calls MyBase.GetInteger, and the same
      ' split holds for every typed property in this class. Writes therefore go through whatever
      ' Set method this instance resolves to, while reads always take the base Get method.
      Me.SetInteger(MyBase.GetField(Me.fields.Num_ItensMnt, ColumnNames.Num_ItensMnt), Value)
    End Set
  End Property
  Public Overridable Property NumMnt_ItensMnt As Int32
    Get
      ' This is the first key part in GetPrimaryKeyFields order. AddNew(info), Delete(keys) and
      ' GetInfoData read or write it with no null check, as they do the other two key columns.
      Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumMnt_ItensMnt, ColumnNames.NumMnt_ItensMnt))
    End Get
    Set(Value As Int32)
      Me.SetInteger(MyBase.GetField(Me.fields.NumMnt_ItensMnt, ColumnNames.NumMnt_ItensMnt), Value)
    End Set
  End Property
  Public Overridable Property NumPat_ItensMnt As Int32
    Get
      ' This is the second key part in GetPrimaryKeyFields order, and it is also the second
      ' argument of Delete(keys) and LoadByPrimaryKey.
      Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPat_ItensMnt, ColumnNames.NumPat_ItensMnt))
    End Get
    Set(Value As Int32)
      Me.SetInteger(MyBase.GetField(Me.fields.NumPat_ItensMnt, ColumnNames.NumPat_ItensMnt), Value)
    End Set
  End Property
  Public Overridable Property CodIns_ItensMnt As String
    Get
      ' GetString gives the field value as text. This setter does no length check of its own; the
      ' Parameters declaration of VarChar with size 10 is the only statement of the column's width
      ' in this class.
      Return MyBase.GetString(MyBase.GetField(Me.fields.CodIns_ItensMnt, ColumnNames.CodIns_ItensMnt))
    End Get
    Set(Value As String)
      Me.SetString(MyBase.GetField(Me.fields.CodIns_ItensMnt, ColumnNames.CodIns_ItensMnt), Value)
    End Set
  End Property
  Public Overridable Property Qtde_ItensMnt As Double
    Get
      ' Held as a Double. Parameters passes 18 and 6 for this column, as it does for PrecoUnit and
      ' PorcServ, and it uses the ADO DataTypeEnum overload for these three rather than SqlDbType.
      Return MyBase.GetDouble(MyBase.GetField(Me.fields.Qtde_ItensMnt, ColumnNames.Qtde_ItensMnt))
    End Get
    Set(Value As Double)
      Me.SetDouble(MyBase.GetField(Me.fields.Qtde_ItensMnt, ColumnNames.Qtde_ItensMnt), Value)
    End Set
  End Property
  Public Overridable Property PrecoUnit_ItensMnt As Double
    Get
      Return MyBase.GetDouble(MyBase.GetField(Me.fields.PrecoUnit_ItensMnt, ColumnNames.PrecoUnit_ItensMnt))
    End Get
    Set(Value As Double)
      Me.SetDouble(MyBase.GetField(Me.fields.PrecoUnit_ItensMnt, ColumnNames.PrecoUnit_ItensMnt), Value)
    End Set
  End Property
  Public Overridable Property UsrAlt_ItensMnt As String
    Get
      ' UsrAlt is the widest VarChar here, declared with size 50 in Parameters. AddNew(info)
      ' copies it only when it is not null in the info object, and sets it to null otherwise.
      Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_ItensMnt, ColumnNames.UsrAlt_ItensMnt))
    End Get
    Set(Value As String)
      Me.SetString(MyBase.GetField(Me.fields.UsrAlt_ItensMnt, ColumnNames.UsrAlt_ItensMnt), Value)
    End Set
  End Property
  Public Overridable Property DataAlt_ItensMnt As DateTime
    Get
      ' Held as a DateTime here and declared as SqlDbType.DateTime in Parameters. A DateTime value
      ' cannot express null, so use IsColumnNull or s_DataAlt_ItensMnt to see whether the column
      ' is null.
      Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_ItensMnt, ColumnNames.DataAlt_ItensMnt))
    End Get
    Set(Value As DateTime)
      Me.SetDateTime(MyBase.GetField(Me.fields.DataAlt_ItensMnt, ColumnNames.DataAlt_ItensMnt), Value)
    End Set
  End Property
  Public Overridable Property Tipo_ItensMnt As Byte
    Get
      ' Byte matches the TinyInt parameter, so the range is 0 to 255. An integer above 255 cannot
      ' be converted to Byte, so such a value fails before this setter ever runs.
      Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_ItensMnt, ColumnNames.Tipo_ItensMnt))
    End Get
    Set(Value As Byte)
      Me.SetByte(MyBase.GetField(Me.fields.Tipo_ItensMnt, ColumnNames.Tipo_ItensMnt), Value)
    End Set
  End Property
  Public Overridable Property Obs_ItensMnt As String
    Get
      ' Obs maps to the NText parameter, the only one here declared with the size 1073741823. The
      ' property itself treats Obs like any other string column.
      Return MyBase.GetString(MyBase.GetField(Me.fields.Obs_ItensMnt, ColumnNames.Obs_ItensMnt))
    End Get
    Set(Value As String)
      Me.SetString(MyBase.GetField(Me.fields.Obs_ItensMnt, ColumnNames.Obs_ItensMnt), Value)
    End Set
  End Property
  Public Overridable Property Anexos_ItensMnt As Byte
    Get
      ' Also a Byte over a TinyInt parameter, with the same range of 0 to 255 as Tipo_ItensMnt.
      Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_ItensMnt, ColumnNames.Anexos_ItensMnt))
    End Get
    Set(Value As Byte)
      Me.SetByte(MyBase.GetField(Me.fields.Anexos_ItensMnt, ColumnNames.Anexos_ItensMnt), Value)
    End Set
  End Property
  Public Overridable Property PorcServ_ItensMnt As Double
    Get
      Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcServ_ItensMnt, ColumnNames.PorcServ_ItensMnt))
    End Get
    Set(Value As Double)
      Me.SetDouble(MyBase.GetField(Me.fields.PorcServ_ItensMnt, ColumnNames.PorcServ_ItensMnt), Value)
    End Set
  End Property
  Public Overridable Property NumProcPag_ItensMnt As Int32
    Get
      Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProcPag_ItensMnt, ColumnNames.NumProcPag_ItensMnt))
    End Get
    Set(Value As Int32)
      Me.SetInteger(MyBase.GetField(Me.fields.NumProcPag_ItensMnt, ColumnNames.NumProcPag_ItensMnt), Value)
    End Set
  End Property
  Public Overridable Property Empresa_ItensMnt As Int16
    Get
      ' Int16 over a SmallInt parameter, so the range is -32768 to 32767. ItemPed_ItensMnt uses
      ' the same pairing.
      Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_ItensMnt, ColumnNames.Empresa_ItensMnt))
    End Get
    Set(Value As Int16)
      Me.SetShort(MyBase.GetField(Me.fields.Empresa_ItensMnt, ColumnNames.Empresa_ItensMnt), Value)
    End Set
  End Property
  Public Overridable Property Obra_ItensMnt As String
    Get
      ' Obra is declared as VarChar with size 5 in Parameters, half the size of Insumo and CodIns.
      Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_ItensMnt, ColumnNames.Obra_ItensMnt))
    End Get
    Set(Value As String)
      Me.SetString(MyBase.GetField(Me.fields.Obra_ItensMnt, ColumnNames.Obra_ItensMnt), Value)
    End Set
  End Property
  Public Overridable Property Insumo_ItensMnt As String
    Get
      ' Insumo is declared as VarChar with size 10, the same as CodIns_ItensMnt.
      Return MyBase.GetString(MyBase.GetField(Me.fields.Insumo_ItensMnt, ColumnNames.Insumo_ItensMnt))
    End Get
    Set(Value As String)
      Me.SetString(MyBase.GetField(Me.fields.Insumo_ItensMnt, ColumnNames.Insumo_ItensMnt), Value)
    End Set
  End Property
  Public Overridable Property NumPedido_ItensMnt As Int32
    Get
      ' An Int32 column outside the key. It is read and written the same way as the key columns,
      ' but AddNew(info) and GetInfoData copy it only after a null check.
      Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPedido_ItensMnt, ColumnNames.NumPedido_ItensMnt))
    End Get
    Set(Value As Int32)
      Me.SetInteger(MyBase.GetField(Me.fields.NumPedido_ItensMnt, ColumnNames.NumPedido_ItensMnt), Value)
    End Set
  End Property
  Public Overridable Property ItemPed_ItensMnt As Int16
    Get
      Return MyBase.GetShort(MyBase.GetField(Me.fields.ItemPed_ItensMnt, ColumnNames.ItemPed_ItensMnt))
    End Get
    Set(Value As Int16)
      Me.SetShort(MyBase.GetField(Me.fields.ItemPed_ItensMnt, ColumnNames.ItemPed_ItensMnt), Value)
    End Set
  End Property
  Public Overridable Property Cotar_ItensMnt As Boolean
    Get
      ' The Bit column is read as a Boolean, and a Boolean has only two values. A null here can be
      ' told apart from False only through IsColumnNull or s_Cotar_ItensMnt.
      Return MyBase.GetBoolean(MyBase.GetField(Me.fields.Cotar_ItensMnt, ColumnNames.Cotar_ItensMnt))
    End Get
    Set(Value As Boolean)
      Me.SetBoolean(MyBase.GetField(Me.fields.Cotar_ItensMnt, ColumnNames.Cotar_ItensMnt), Value)
    End Set
  End Property
  Public Overridable Property CodUn_ItensMnt As String
    Get
      Return MyBase.GetString(MyBase.GetField(Me.fields.CodUn_ItensMnt, ColumnNames.CodUn_ItensMnt))
    End Get
    Set(Value As String)
      Me.SetString(MyBase.GetField(Me.fields.CodUn_ItensMnt, ColumnNames.CodUn_ItensMnt), Value)
    End Set
  End Property
  Public Overridable Property CodRevGer_ItensMnt As Int32
    Get
      Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodRevGer_ItensMnt, ColumnNames.CodRevGer_ItensMnt))
    End Get
    Set(Value As Int32)
      Me.SetInteger(MyBase.GetField(Me.fields.CodRevGer_ItensMnt, ColumnNames.CodRevGer_ItensMnt), Value)
    End Set
  End Property
  Public Overridable Property NumPatRevProg_ItensMnt As Int32
    Get
      Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPatRevProg_ItensMnt, ColumnNames.NumPatRevProg_ItensMnt))
    End Get
    Set(Value As Int32)
      Me.SetInteger(MyBase.GetField(Me.fields.NumPatRevProg_ItensMnt, ColumnNames.NumPatRevProg_ItensMnt), Value)
    End Set
  End Property
  Public Overridable Property NumRevProg_ItensMnt As Int32
    Get
      ' This is the last typed property. Its place matches the order in ColumnNames,
      ' CreateParameters and MyFields, so the four lists can be compared line by line when a
      ' column is added.
      Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumRevProg_ItensMnt, ColumnNames.NumRevProg_ItensMnt))
    End Get
    Set(Value As Int32)
      Me.SetInteger(MyBase.GetField(Me.fields.NumRevProg_ItensMnt, ColumnNames.NumRevProg_ItensMnt), Value)
    End Set
  End Property
  ''' <summary>
  ''' In these text properties an empty string stands for null in both directions. A null column
  ''' reads as String.Empty, and assigning String.Empty sets the column to null. For string columns
  ''' this means an empty value cannot be stored through the s_ setter; it becomes null.
  ''' </summary>
  Public Overridable Property s_Num_ItensMnt As String
    Get
      ' The null check uses the column name and runs before GetField, so no Int32 conversion is
      ' ever attempted on a null column.
      If Me.IsColumnNull(ColumnNames.Num_ItensMnt) Then
        Return String.Empty
      End If
      ' The text form comes from GetIntegerAsString; this class adds no formatting of its own.
      Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_ItensMnt, ColumnNames.Num_ItensMnt))
    End Get
    Set(Value As String)
      ' Any non-empty text goes through SetIntegerAsString and then the typed setter, so
      ' conversion errors come from that call.
      If String.Empty = value Then
        ' value and the parameter Value are one identifier, because VB names ignore case. VB's
        ' string = operator treats Nothing like an empty string, so assigning Nothing also reaches
        ' this branch and nulls the column. A single space is not empty, so it goes to the
        ' conversion below.
        Me.SetColumnNull(ColumnNames.Num_ItensMnt)
      Else
        ' The value is assigned through the typed property rather than the field, so the converted
        ' number passes through Me.SetInteger and GetField exactly as a direct typed assignment
        ' would.
        Me.Num_ItensMnt = MyBase.SetIntegerAsString(value)
      End If
    End Set
  End Property
  Public Overridable Property s_NumMnt_ItensMnt As String
    Get
      If Me.IsColumnNull(ColumnNames.NumMnt_ItensMnt) Then
        Return String.Empty
      End If
      Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumMnt_ItensMnt, ColumnNames.NumMnt_ItensMnt))
    End Get
    Set(Value As String)
      If String.Empty = value Then
        ' On a key column an empty string nulls one part of the key. LoadByPrimaryKey,
        ' Delete(keys) and AddNew(info) always work with all three key parts set.
        Me.SetColumnNull(ColumnNames.NumMnt_ItensMnt)
      Else
        Me.NumMnt_ItensMnt = MyBase.SetIntegerAsString(value)
      End If
    End Set
  End Property
  Public Overridable Property s_NumPat_ItensMnt As String
    Get
      If Me.IsColumnNull(ColumnNames.NumPat_ItensMnt) Then
        Return String.Empty
      End If
      Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPat_ItensMnt, ColumnNames.NumPat_ItensMnt))
    End Get
    Set(Value As String)
      If String.Empty = value Then
        Me.SetColumnNull(ColumnNames.NumPat_ItensMnt)
      Else
        Me.NumPat_ItensMnt = MyBase.SetIntegerAsString(value)
      End If
    End Set
  End Property
  ''' <summary>
  ''' For string columns, a stored empty string and a null both read back as String.Empty here.
  ''' </summary>
  Public Overridable Property s_CodIns_ItensMnt As String
    Get
      If Me.IsColumnNull(ColumnNames.CodIns_ItensMnt) Then
        Return String.Empty
      End If
      Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodIns_ItensMnt, ColumnNames.CodIns_ItensMnt))
    End Get
    Set(Value As String)
      If String.Empty = value Then
        Me.SetColumnNull(ColumnNames.CodIns_ItensMnt)
      Else
        ' SetStringAsString still runs on non-empty text, so any processing it applies to strings
        ' happens before the typed setter stores the value.
        Me.CodIns_ItensMnt = MyBase.SetStringAsString(value)
      End If
    End Set
  End Property
  Public Overridable Property s_Qtde_ItensMnt As String
    Get
      If Me.IsColumnNull(ColumnNames.Qtde_ItensMnt) Then
        Return String.Empty
      End If
      ' Double columns go through GetDoubleAsString, so the way decimals are written out is
      ' decided there and not in this class.
      Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Qtde_ItensMnt, ColumnNames.Qtde_ItensMnt))
    End Get
    Set(Value As String)
      If String.Empty = value Then
        Me.SetColumnNull(ColumnNames.Qtde_ItensMnt)
      Else
        ' If SetDoubleAsString cannot turn the text into a Double, it raises its error on this
        ' line. The typed setter never runs in that case, so the column keeps its earlier value.
        Me.Qtde_ItensMnt = MyBase.SetDoubleAsString(value)
      End If
    End Set
  End Property
  Public Overridable Property s_PrecoUnit_ItensMnt As String
    Get
      If Me.IsColumnNull(ColumnNames.PrecoUnit_ItensMnt) Then
        Return String.Empty
      End If
      Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PrecoUnit_ItensMnt, ColumnNames.PrecoUnit_ItensMnt))
    End Get
    Set(Value As String)
      If String.Empty = value Then
        Me.SetColumnNull(ColumnNames.PrecoUnit_ItensMnt)
      Else
        ' Follows the same path as s_Qtde_ItensMnt; both feed a Double property whose parameter is
        ' declared with 18 and 6.
        Me.PrecoUnit_ItensMnt = MyBase.SetDoubleAsString(value)
      End If
    End Set
  End Property
  Public Overridable Property s_UsrAlt_ItensMnt As String
    Get
      If Me.IsColumnNull(ColumnNames.UsrAlt_ItensMnt) Then
        Return String.Empty
      End If
      ' UsrAlt text round-trips through GetStringAsString and SetStringAsString, and only the
      ' empty-to-null rule changes what is stored.
      Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_ItensMnt, ColumnNames.UsrAlt_ItensMnt))
    End Get
    Set(Value As String)
      If String.Empty = value Then
        Me.SetColumnNull(ColumnNames.UsrAlt_ItensMnt)
      Else
        Me.UsrAlt_ItensMnt = MyBase.SetStringAsString(value)
      End If
    End Set
  End Property
  ''' <summary>
  ''' Null reads as String.Empty. Any other text is converted by SetDateTimeAsString before it is
  ''' stored.
  ''' </summary>
  Public Overridable Property s_DataAlt_ItensMnt As String
    Get
      If Me.IsColumnNull(ColumnNames.DataAlt_ItensMnt) Then
        Return String.Empty
      End If
      ' The date text comes from GetDateTimeAsString, so its format is decided there.
      Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_ItensMnt, ColumnNames.DataAlt_ItensMnt))
    End Get
    Set(Value As String)
      If String.Empty = value Then
        Me.SetColumnNull(ColumnNames.DataAlt_ItensMnt)
      Else
        ' A string that SetDateTimeAsString rejects throws on this line and leaves
        ' DataAlt_ItensMnt as it was.
        Me.DataAlt_ItensMnt = MyBase.SetDateTimeAsString(value)
      End If
    End Set
  End Property
  Public Overridable Property s_Tipo_ItensMnt As String
    Get
      If Me.IsColumnNull(ColumnNames.Tipo_ItensMnt) Then
        Return String.Empty
      End If
      ' The TinyInt value is read back as text through GetByteAsString.
      Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_ItensMnt, ColumnNames.Tipo_ItensMnt))
    End Get
    Set(Value As String)
      If String.Empty = value Then
        Me.SetColumnNull(ColumnNames.Tipo_ItensMnt)
      Else
        ' SetByteAsString must produce a Byte, so text for a number above 255 cannot be stored
        ' through this property.
        Me.Tipo_ItensMnt = MyBase.SetByteAsString(value)
      End If
    End Set
  End Property
  Public Overridable Property s_Obs_ItensMnt As String
    Get
      If Me.IsColumnNull(ColumnNames.Obs_ItensMnt) Then
        Return String.Empty
      End If
      Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obs_ItensMnt, ColumnNames.Obs_ItensMnt))
    End Get
    Set(Value As String)
      If String.Empty = value Then
        Me.SetColumnNull(ColumnNames.Obs_ItensMnt)
      Else
        ' Obs is the NText column, and the same empty-to-null rule applies to it as to the short
        ' VarChar columns.
        Me.Obs_ItensMnt = MyBase.SetStringAsString(value)
      End If
    End Set
  End Property
  Public Overridable Property s_Anexos_ItensMnt As String
    Get
      If Me.IsColumnNull(ColumnNames.Anexos_ItensMnt) Then
        Return String.Empty
      End If
      Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_ItensMnt, ColumnNames.Anexos_ItensMnt))
    End Get
    Set(Value As String)
      If String.Empty = value Then
        Me.SetColumnNull(ColumnNames.Anexos_ItensMnt)
      Else
        Me.Anexos_ItensMnt = MyBase.SetByteAsString(value)
      End If
    End Set
  End Property
  Public Overridable Property s_PorcServ_ItensMnt As String
    Get
      If Me.IsColumnNull(ColumnNames.PorcServ_ItensMnt) Then
        Return String.Empty
      End If
      Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcServ_ItensMnt, ColumnNames.PorcServ_ItensMnt))
    End Get
    Set(Value As String)
      If String.Empty = value Then
        Me.SetColumnNull(ColumnNames.PorcServ_ItensMnt)
      Else
        Me.PorcServ_ItensMnt = MyBase.SetDoubleAsString(value)
      End If
    End Set
  End Property
  Public Overridable Property s_NumProcPag_ItensMnt As String
    Get
      If Me.IsColumnNull(ColumnNames.NumProcPag_ItensMnt) Then
        Return String.Empty
      End If
      Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProcPag_ItensMnt, ColumnNames.NumProcPag_ItensMnt))
    End Get
    Set(Value As String)
      If String.Empty = value Then
        Me.SetColumnNull(ColumnNames.NumProcPag_ItensMnt)
      Else
        ' NumProcPag takes the same Int32 path as the key columns: SetIntegerAsString first, then
        ' the typed setter.
        Me.NumProcPag_ItensMnt = MyBase.SetIntegerAsString(value)
      End If
    End Set
  End Property
  Public Overridable Property s_Empresa_ItensMnt As String
    Get
      If Me.IsColumnNull(ColumnNames.Empresa_ItensMnt) Then
        Return String.Empty
      End If
      Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_ItensMnt, ColumnNames.Empresa_ItensMnt))
    End Get
    Set(Value As String)
      If String.Empty = value Then
        Me.SetColumnNull(ColumnNames.Empresa_ItensMnt)
      Else
        ' SetShortAsString must produce an Int16, so text for a number outside -32768 to 32767 is
        ' not stored.
        Me.Empresa_ItensMnt = MyBase.SetShortAsString(value)
      End If
    End Set
  End Property
  Public Overridable Property s_Obra_ItensMnt As String
    Get
      If Me.IsColumnNull(ColumnNames.Obra_ItensMnt) Then
        Return String.Empty
      End If
      Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_ItensMnt, ColumnNames.Obra_ItensMnt))
    End Get
    Set(Value As String)
      If String.Empty = value Then
        Me.SetColumnNull(ColumnNames.Obra_ItensMnt)
      Else
        Me.Obra_ItensMnt = MyBase.SetStringAsString(value)
      End If
    End Set
  End Property
  Public Overridable Property s_Insumo_ItensMnt As String
    Get
      If Me.IsColumnNull(ColumnNames.Insumo_ItensMnt) Then
        Return String.Empty
      End If
      Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Insumo_ItensMnt, ColumnNames.Insumo_ItensMnt))
    End Get
    Set(Value As String)
      If String.Empty = value Then
        Me.SetColumnNull(ColumnNames.Insumo_ItensMnt)
      Else
        Me.Insumo_ItensMnt = MyBase.SetStringAsString(value)
      End If
    End Set
  End Property
  Public Overridable Property s_NumPedido_ItensMnt As String
    Get
      If Me.IsColumnNull(ColumnNames.NumPedido_ItensMnt) Then
        Return String.Empty
      End If
      Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPedido_ItensMnt, ColumnNames.NumPedido_ItensMnt))
    End Get
    Set(Value As String)
      If String.Empty = value Then
        Me.SetColumnNull(ColumnNames.NumPedido_ItensMnt)
      Else
        Me.NumPedido_ItensMnt = MyBase.SetIntegerAsString(value)
      End If
    End Set
  End Property
  Public Overridable Property s_ItemPed_ItensMnt As String
    Get
      If Me.IsColumnNull(ColumnNames.ItemPed_ItensMnt) Then
        Return String.Empty
      End If
      Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.ItemPed_ItensMnt, ColumnNames.ItemPed_ItensMnt))
    End Get
    Set(Value As String)
      If String.Empty = value Then
        Me.SetColumnNull(ColumnNames.ItemPed_ItensMnt)
      Else
        ' Takes the same Int16 path as s_Empresa_ItensMnt.
        Me.ItemPed_ItensMnt = MyBase.SetShortAsString(value)
      End If
    End Set
  End Property
  ''' <summary>
  ''' Null reads as String.Empty. Any other text goes through SetBooleanAsString before it is
  ''' stored.
  ''' </summary>
  Public Overridable Property s_Cotar_ItensMnt As String
    Get
      If Me.IsColumnNull(ColumnNames.Cotar_ItensMnt) Then
        Return String.Empty
      End If
      ' GetBooleanAsString gives the text for the Bit value. Unlike the typed Cotar_ItensMnt
      ' getter, this property tells null, which reads as an empty string, apart from a stored
      ' False.
      Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.Cotar_ItensMnt, ColumnNames.Cotar_ItensMnt))
    End Get
    Set(Value As String)
      If String.Empty = value Then
        Me.SetColumnNull(ColumnNames.Cotar_ItensMnt)
      Else
        Me.Cotar_ItensMnt = MyBase.SetBooleanAsString(value)
      End If
    End Set
  End Property
  Public Overridable Property s_CodUn_ItensMnt As String
    Get
      If Me.IsColumnNull(ColumnNames.CodUn_ItensMnt) Then
        Return String.Empty
      End If
      Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodUn_ItensMnt, ColumnNames.CodUn_ItensMnt))
    End Get
    Set(Value As String)
      If String.Empty = value Then
        Me.SetColumnNull(ColumnNames.CodUn_ItensMnt)
      Else
        ' CodUn is VarChar 5, like Obra, and the text is passed on with no length check here.
        Me.CodUn_ItensMnt = MyBase.SetStringAsString(value)
      End If
    End Set
  End Property
  Public Overridable Property s_CodRevGer_ItensMnt As String
    Get
      If Me.IsColumnNull(ColumnNames.CodRevGer_ItensMnt) Then
        Return String.Empty
      End If
      Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodRevGer_ItensMnt, ColumnNames.CodRevGer_ItensMnt))
    End Get
    Set(Value As String)
      If String.Empty = value Then
        Me.SetColumnNull(ColumnNames.CodRevGer_ItensMnt)
      Else
        Me.CodRevGer_ItensMnt = MyBase.SetIntegerAsString(value)
      End If
    End Set
  End Property
  Public Overridable Property s_NumPatRevProg_ItensMnt As String
    Get
      If Me.IsColumnNull(ColumnNames.NumPatRevProg_ItensMnt) Then
        Return String.Empty
      End If
      Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPatRevProg_ItensMnt, ColumnNames.NumPatRevProg_ItensMnt))
    End Get
    Set(Value As String)
      If String.Empty = value Then
        Me.SetColumnNull(ColumnNames.NumPatRevProg_ItensMnt)
      Else
        Me.NumPatRevProg_ItensMnt = MyBase.SetIntegerAsString(value)
      End If
    End Set
  End Property
  Public Overridable Property s_NumRevProg_ItensMnt As String
    Get
      If Me.IsColumnNull(ColumnNames.NumRevProg_ItensMnt) Then
        Return String.Empty
      End If
      Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumRevProg_ItensMnt, ColumnNames.NumRevProg_ItensMnt))
    End Get
    Set(Value As String)
      If String.Empty = value Then
        Me.SetColumnNull(ColumnNames.NumRevProg_ItensMnt)
      Else
        ' This is the last s_ property. Each one follows the same shape: a null check by name, the
        ' matching AsString converter pair and the typed setter. A new column needs one more
        ' property in this shape.
        Me.NumRevProg_ItensMnt = MyBase.SetIntegerAsString(value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' The filter builder is created on first access and then reused, so conditions accumulate on the
  ''' same entity query until WhereClauseReset.
  ''' </summary>
  Private _whereClause As WhereClause = Nothing
  Public ReadOnly Property Where() As WhereClause
    Get
      ' Checked on every read, so Where always returns the one WhereClause of this entity. A
      ' second clause would keep its own cache of conditions, and resetting one clause would not
      ' clear the other's cache.
      If Me._whereClause Is Nothing Then
        ' Passes Me so that the clause can reach this entity's Query and QuerySource.
        Me._whereClause = New WhereClause(Me)
      End If
      Return Me._whereClause
    End Get
  End Property

  ''' <summary>
  ''' The aggregate builder is created on first access and then reused, so aggregates accumulate
  ''' until AggregateClauseReset.
  ''' </summary>
  Private _aggregateClause As AggregateClause = Nothing
  Public ReadOnly Property Aggregate() As AggregateClause
    Get
      ' Same lazy pattern as Where: one AggregateClause per entity, which keeps its cache
      ' consistent with the aggregates registered on the Query.
      If Me._aggregateClause Is Nothing Then
        Me._aggregateClause = New AggregateClause(Me)
      End If
      Return Me._aggregateClause
    End Get
  End Property

  ''' <summary>
  ''' Builds a positional INSERT: the column list comes from the parameter names with "@" removed,
  ''' and each column gets one "?" placeholder, so the values bind by position in the order
  ''' CreateParameters appends them.
  ''' </summary>
  Protected Overrides Function GetInsertCommand() As Command
    ' A new command is made on each call, so parameters and text never carry over from an earlier
    ' insert.
    Dim cmd As Command = New CommandClass()
    Dim columns As New StringBuilder()
    Dim values As New StringBuilder()
    ' adCmdText sends CommandText as it is written, rather than treating it as a stored procedure
    ' or a table name.
    cmd.CommandType = CommandTypeEnum.adCmdText
    ' The parameters are created before the loop, because both the column list and the
    ' placeholders are built from this collection.
    Me.CreateParameters(cmd)
    For Each oParam As Parameter In cmd.Parameters
      columns.Append("[")
      ' Replace removes every '@', so "@Qtde_ItensMnt" becomes [Qtde_ItensMnt]. The column list is
      ' right only while each parameter name is an '@' followed by the exact column name.
      columns.Append(oParam.Name.Replace("@", ""))
      columns.Append("],")
      ' One "?" per parameter keeps the placeholders equal in number to the columns: 23 of each.
      values.Append("?,")
    Next
    ' ToString(0, Length - 1) drops the trailing comma. With three parameters this gives
    ' "[Num_ItensMnt],[NumMnt_ItensMnt],[NumPat_ItensMnt]" and "?,?,?". CreateParameters always
    ' appends 23 parameters, so neither builder is empty here.
    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
    ' The command is returned with its text and parameters; this method sets no parameter values.
    Return cmd
  End Function
  ''' <summary>
  ''' The UPDATE receives all 23 parameters, key columns included. GetSQLUpdate writes the statement
  ''' text from that parameter collection.
  ''' </summary>
  Protected Overrides Function GetUpdateCommand() As Command
    Dim cmd As Command
    ' The With initializer sets CommandType in the same statement that creates the command.
    cmd = New CommandClass() With {.CommandType = CommandTypeEnum.adCmdText}
    ' All 23 parameters are added, key columns included, in CreateParameters order.
    Me.CreateParameters(cmd)
    ' The statement text is derived from the collection just filled, so this line must come after
    ' CreateParameters.
    cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
    Return cmd
  End Function
  ''' <summary>
  ''' The DELETE carries only the three key parameters. The declaration text from
  ''' CriaDeclaracaoParametros comes first, then the statement, whose WHERE comes from
  ''' GetWherePrimaryKey.
  ''' </summary>
  Protected Overrides Function GetDeleteCommand() As Command
    Dim sqlBuilderFrom As New StringBuilder()
    Dim cmd As Command
    ' A new text command is made on each call, so nothing from an earlier delete remains.
    cmd = New CommandClass() With {.CommandType = CommandTypeEnum.adCmdText}
    ' Only the three key parameters are added, in the order Num, NumMnt, NumPat, which is the
    ' order LoadByPrimaryKey uses for its dictionary.
    cmd.Parameters.Append(_ItensManut.Parameters.Num_ItensMnt)
    cmd.Parameters.Append(_ItensManut.Parameters.NumMnt_ItensMnt)
    cmd.Parameters.Append(_ItensManut.Parameters.NumPat_ItensMnt)
    ' This assignment replaces CommandText with the declaration text, and the next line appends to
    ' it, so the two lines must stay in this order.
    cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
    ' For the table ItensManut the statement reads DELETE FROM [ItensManut] WHERE, followed by the
    ' key condition, with the table name in brackets as in LoadByPrimaryKey.
    cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] " & "WHERE " & Me.GetWherePrimaryKey()
    Return cmd
  End Function

  ''' <summary>
  ''' The order here is the order of the INSERT column list and of its "?" placeholders. A parameter
  ''' moved or added here changes both lists together, but it must keep matching the values the base
  ''' class binds.
  ''' </summary>
  Private Sub CreateParameters(ByVal cmd As Command)
    ' The three key parameters come first, then the other twenty in ColumnNames order. With these
    ' 23 appends, GetInsertCommand lists [Num_ItensMnt] first and [NumRevProg_ItensMnt] last.
    cmd.Parameters.Append(_ItensManut.Parameters.Num_ItensMnt)
    cmd.Parameters.Append(_ItensManut.Parameters.NumMnt_ItensMnt)
    cmd.Parameters.Append(_ItensManut.Parameters.NumPat_ItensMnt)
    cmd.Parameters.Append(_ItensManut.Parameters.CodIns_ItensMnt)
    cmd.Parameters.Append(_ItensManut.Parameters.Qtde_ItensMnt)
    cmd.Parameters.Append(_ItensManut.Parameters.PrecoUnit_ItensMnt)
    cmd.Parameters.Append(_ItensManut.Parameters.UsrAlt_ItensMnt)
    cmd.Parameters.Append(_ItensManut.Parameters.DataAlt_ItensMnt)
    cmd.Parameters.Append(_ItensManut.Parameters.Tipo_ItensMnt)
    cmd.Parameters.Append(_ItensManut.Parameters.Obs_ItensMnt)
    cmd.Parameters.Append(_ItensManut.Parameters.Anexos_ItensMnt)
    cmd.Parameters.Append(_ItensManut.Parameters.PorcServ_ItensMnt)
    cmd.Parameters.Append(_ItensManut.Parameters.NumProcPag_ItensMnt)
    cmd.Parameters.Append(_ItensManut.Parameters.Empresa_ItensMnt)
    cmd.Parameters.Append(_ItensManut.Parameters.Obra_ItensMnt)
    cmd.Parameters.Append(_ItensManut.Parameters.Insumo_ItensMnt)
    cmd.Parameters.Append(_ItensManut.Parameters.NumPedido_ItensMnt)
    cmd.Parameters.Append(_ItensManut.Parameters.ItemPed_ItensMnt)
    cmd.Parameters.Append(_ItensManut.Parameters.Cotar_ItensMnt)
    cmd.Parameters.Append(_ItensManut.Parameters.CodUn_ItensMnt)
    cmd.Parameters.Append(_ItensManut.Parameters.CodRevGer_ItensMnt)
    cmd.Parameters.Append(_ItensManut.Parameters.NumPatRevProg_ItensMnt)
    ' A new column needs a line here, a constant in ColumnNames and a property in Parameters.
    ' Without a line here, the column is left out of both the INSERT and the UPDATE.
    cmd.Parameters.Append(_ItensManut.Parameters.NumRevProg_ItensMnt)
  End Sub

#End Region

#Region "Primary Key"
  ''' <summary>
  ''' The key order is NumMnt, NumPat, Num. LoadByPrimaryKey, ValidaDELETE and Delete take their
  ''' arguments in this same order.
  ''' </summary>
  Protected Overrides Function GetPrimaryKeyFields() As String()
    ' A new array is returned on each call, so a caller that changes it cannot alter the key for
    ' later calls. The three names come from ColumnNames, so renaming a constant also renames that
    ' key column.
    Return New String() {_ItensManut.ColumnNames.NumMnt_ItensMnt, _ItensManut.ColumnNames.NumPat_ItensMnt, _ItensManut.ColumnNames.Num_ItensMnt}
  End Function
#End Region

#Region "PosicionaItem"
  ''' <summary>
  ''' Positions the cursor on the zero-based row Index by rewinding and stepping forward. Each call
  ''' costs up to RowCount moves.
  ''' </summary>
  Public Overloads Sub Item(ByVal Index As Integer)
    ' With Index at or past RowCount, the loop makes RowCount - 1 moves from the first row, which
    ' leaves the cursor on the last row. For example, RowCount 3 and Index 5 give two MoveNext
    ' calls, ending on the last row.
    If Index >= Me.RowCount Then
      ' Rewind comes first, so the MoveNext calls below are counted from the first row.
      Me.Rewind()
      ' With RowCount 1 the range 0 To -1 is empty and the cursor stays on the only row. With
      ' RowCount 0, any Index of zero or more lands here and no move is made.
      For x As Integer = 0 To Me.RowCount - 2
        Me.MoveNext()
      Next
      Exit Sub
    End If

    ' Zero and negative indexes both land on the first row.
    If Index <= 0 Then
      Me.Rewind()
      Exit Sub
    End If

    ' The cursor may be anywhere before the call, so it is reset before stepping forward.
    Me.Rewind()

    ' Index 2 gives two MoveNext calls, which lands on the third row.
    For x As Integer = 0 To (Index - 1)
      ' Here Index is at least 1 and below RowCount, so the loop makes exactly Index moves and
      ' never steps past the last row.
      Me.MoveNext()
    Next

  End Sub
#End Region

#Region "Joins"
  ''' <summary>
  ''' Wraps one JoinParameter. The join conditions live in that parameter's dictionary keyed by
  ''' column name, so the same column always gives back the same condition.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause
    ''' <summary>
    ''' Keeps the JoinParameter it is given. JoinsProxy wraps the same JoinParameter in a new
    ''' JoinClause on each lookup.
    ''' </summary>
    Public Sub New(ByVal JParameter As JoinParameter)
      Me._joinparameter = JParameter
    End Sub

    ''' <summary>
    ''' This one JoinParameter is used by TearOff, by AddJoinCondition and by the result-column
    ''' methods, so conditions from every path land in the same dictionary.
    ''' </summary>
    Private _joinparameter As JoinParameter

    ''' <summary>
    ''' The TearOff wrapper is created on first use and shares this clause's JoinParameter.
    ''' </summary>
    Private _tearOff As TearOffJoinParameter
    Public ReadOnly Property TearOff As TearOffJoinParameter
      Get
        If _tearOff Is Nothing Then
          ' Built from the same _joinparameter, so its lookups find conditions that were added
          ' through AddJoinCondition.
          _tearOff = New TearOffJoinParameter(_joinparameter)
        End If

        Return _tearOff
      End Get
    End Property

    Public Sub AddResultColumn(ByVal ColumnName As String)
      ' The name is passed straight to the JoinParameter, with no check here that the column
      ' belongs to the joined table.
      Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
    End Sub

    Public Sub ClearResultColumn()
      ' Clears only the result columns. The join conditions stay, and ClearJoinConditions handles
      ' those.
      Me._joinparameter.ClearResultColumnFromJoinedTable()
    End Sub

    Protected Sub ClearJoinConditions()
      ' Clearing only the dictionary would leave the cached _J fields pointing at conditions that
      ' are no longer registered, and the properties would keep returning them. The assignments
      ' below make the next read go through TearOff, which then creates and registers fresh
      ' conditions.
      Me._joinparameter.JoinConditions.Clear()
      Me._Num_ItensMnt_J = Nothing
      Me._NumMnt_ItensMnt_J = Nothing
      Me._NumPat_ItensMnt_J = Nothing
      Me._CodIns_ItensMnt_J = Nothing
      Me._Qtde_ItensMnt_J = Nothing
      Me._PrecoUnit_ItensMnt_J = Nothing
      Me._UsrAlt_ItensMnt_J = Nothing
      Me._DataAlt_ItensMnt_J = Nothing
      Me._Tipo_ItensMnt_J = Nothing
      Me._Obs_ItensMnt_J = Nothing
      Me._Anexos_ItensMnt_J = Nothing
      Me._PorcServ_ItensMnt_J = Nothing
      Me._NumProcPag_ItensMnt_J = Nothing
      Me._Empresa_ItensMnt_J = Nothing
      Me._Obra_ItensMnt_J = Nothing
      Me._Insumo_ItensMnt_J = Nothing
      Me._NumPedido_ItensMnt_J = Nothing
      Me._ItemPed_ItensMnt_J = Nothing
      Me._Cotar_ItensMnt_J = Nothing
      Me._CodUn_ItensMnt_J = Nothing
      Me._CodRevGer_ItensMnt_J = Nothing
      Me._NumPatRevProg_ItensMnt_J = Nothing
      Me._NumRevProg_ItensMnt_J = Nothing
    End Sub

    ''' <summary>
    ''' Returns the condition for the column, creating it if needed. The Operand argument applies
    ''' only when a new condition is created; an existing condition keeps the operand it already
    ''' has.
    ''' </summary>
    Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.equal) As JoinCondition
      Dim jWork As JoinCondition
      Dim ColumnName As String
      If FromJoinClause Is Nothing Then
        ' With no source clause, the returned condition may be one the TearOff properties created,
        ' with the table name ItensManut, rather than a new one with an empty table name.
        ColumnName = ColumnParameter.Name.Replace("@", "")
      Else
        ' With a source clause aliased Manutencao and the parameter @NumMnt_ItensMnt, the key is
        ' [Manutencao].[NumMnt_ItensMnt]. The same column taken from two different aliases
        ' therefore gives two separate conditions.
        ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
      End If

      ' An existing condition under the same key is returned as is, so repeated calls for one
      ' column do not add duplicates.
      If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
        jWork = _joinparameter.JoinConditions.Item(ColumnName)
      Else
        ' A new condition is created with the given operand and no table name.
        jWork = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
        ' Registered through the JoinParameter, so a later ContainsKey with the same key takes the
        ' branch above.
        _joinparameter.AddJoinCondition(jWork)
      End If
      Return jWork
    End Function

#Region "JoinConditions Properties"
    ''' <summary>
    ''' The first read fetches the condition through TearOff and caches it. Because TearOff also
    ''' reuses dictionary entries, both paths return the same object.
    ''' </summary>
    Private _Num_ItensMnt_J As JoinCondition = Nothing
    Public ReadOnly Property Num_ItensMnt() As JoinCondition
      Get
        If Me._Num_ItensMnt_J Is Nothing Then
          ' TearOff is itself created on demand, so the first read of any of these properties also
          ' creates the TearOff wrapper.
          Me._Num_ItensMnt_J = TearOff.Num_ItensMnt
        End If
        Return Me._Num_ItensMnt_J
      End Get
    End Property

    Private _NumMnt_ItensMnt_J As JoinCondition = Nothing
    Public ReadOnly Property NumMnt_ItensMnt() As JoinCondition
      Get
        If Me._NumMnt_ItensMnt_J Is Nothing Then
          Me._NumMnt_ItensMnt_J = TearOff.NumMnt_ItensMnt
        End If
        Return Me._NumMnt_ItensMnt_J
      End Get
    End Property

    Private _NumPat_ItensMnt_J As JoinCondition = Nothing
    Public ReadOnly Property NumPat_ItensMnt() As JoinCondition
      Get
        If Me._NumPat_ItensMnt_J Is Nothing Then
          Me._NumPat_ItensMnt_J = TearOff.NumPat_ItensMnt
        End If
        Return Me._NumPat_ItensMnt_J
      End Get
    End Property

    Private _CodIns_ItensMnt_J As JoinCondition = Nothing
    Public ReadOnly Property CodIns_ItensMnt() As JoinCondition
      Get
        If Me._CodIns_ItensMnt_J Is Nothing Then
          Me._CodIns_ItensMnt_J = TearOff.CodIns_ItensMnt
        End If
        Return Me._CodIns_ItensMnt_J
      End Get
    End Property

    Private _Qtde_ItensMnt_J As JoinCondition = Nothing
    Public ReadOnly Property Qtde_ItensMnt() As JoinCondition
      Get
        If Me._Qtde_ItensMnt_J Is Nothing Then
          Me._Qtde_ItensMnt_J = TearOff.Qtde_ItensMnt
        End If
        Return Me._Qtde_ItensMnt_J
      End Get
    End Property

    Private _PrecoUnit_ItensMnt_J As JoinCondition = Nothing
    Public ReadOnly Property PrecoUnit_ItensMnt() As JoinCondition
      Get
        If Me._PrecoUnit_ItensMnt_J Is Nothing Then
          Me._PrecoUnit_ItensMnt_J = TearOff.PrecoUnit_ItensMnt
        End If
        Return Me._PrecoUnit_ItensMnt_J
      End Get
    End Property

    Private _UsrAlt_ItensMnt_J As JoinCondition = Nothing
    Public ReadOnly Property UsrAlt_ItensMnt() As JoinCondition
      Get
        If Me._UsrAlt_ItensMnt_J Is Nothing Then
          Me._UsrAlt_ItensMnt_J = TearOff.UsrAlt_ItensMnt
        End If
        Return Me._UsrAlt_ItensMnt_J
      End Get
    End Property

    Private _DataAlt_ItensMnt_J As JoinCondition = Nothing
    Public ReadOnly Property DataAlt_ItensMnt() As JoinCondition
      Get
        If Me._DataAlt_ItensMnt_J Is Nothing Then
          Me._DataAlt_ItensMnt_J = TearOff.DataAlt_ItensMnt
        End If
        Return Me._DataAlt_ItensMnt_J
      End Get
    End Property

    Private _Tipo_ItensMnt_J As JoinCondition = Nothing
    Public ReadOnly Property Tipo_ItensMnt() As JoinCondition
      Get
        If Me._Tipo_ItensMnt_J Is Nothing Then
          Me._Tipo_ItensMnt_J = TearOff.Tipo_ItensMnt
        End If
        Return Me._Tipo_ItensMnt_J
      End Get
    End Property

    Private _Obs_ItensMnt_J As JoinCondition = Nothing
    Public ReadOnly Property Obs_ItensMnt() As JoinCondition
      Get
        If Me._Obs_ItensMnt_J Is Nothing Then
          Me._Obs_ItensMnt_J = TearOff.Obs_ItensMnt
        End If
        Return Me._Obs_ItensMnt_J
      End Get
    End Property

    Private _Anexos_ItensMnt_J As JoinCondition = Nothing
    Public ReadOnly Property Anexos_ItensMnt() As JoinCondition
      Get
        If Me._Anexos_ItensMnt_J Is Nothing Then
          Me._Anexos_ItensMnt_J = TearOff.Anexos_ItensMnt
        End If
        Return Me._Anexos_ItensMnt_J
      End Get
    End Property

    Private _PorcServ_ItensMnt_J As JoinCondition = Nothing
    Public ReadOnly Property PorcServ_ItensMnt() As JoinCondition
      Get
        If Me._PorcServ_ItensMnt_J Is Nothing Then
          Me._PorcServ_ItensMnt_J = TearOff.PorcServ_ItensMnt
        End If
        Return Me._PorcServ_ItensMnt_J
      End Get
    End Property

    Private _NumProcPag_ItensMnt_J As JoinCondition = Nothing
    Public ReadOnly Property NumProcPag_ItensMnt() As JoinCondition
      Get
        If Me._NumProcPag_ItensMnt_J Is Nothing Then
          Me._NumProcPag_ItensMnt_J = TearOff.NumProcPag_ItensMnt
        End If
        Return Me._NumProcPag_ItensMnt_J
      End Get
    End Property

    Private _Empresa_ItensMnt_J As JoinCondition = Nothing
    Public ReadOnly Property Empresa_ItensMnt() As JoinCondition
      Get
        If Me._Empresa_ItensMnt_J Is Nothing Then
          Me._Empresa_ItensMnt_J = TearOff.Empresa_ItensMnt
        End If
        Return Me._Empresa_ItensMnt_J
      End Get
    End Property

    Private _Obra_ItensMnt_J As JoinCondition = Nothing
    Public ReadOnly Property Obra_ItensMnt() As JoinCondition
      Get
        If Me._Obra_ItensMnt_J Is Nothing Then
          Me._Obra_ItensMnt_J = TearOff.Obra_ItensMnt
        End If
        Return Me._Obra_ItensMnt_J
      End Get
    End Property

    Private _Insumo_ItensMnt_J As JoinCondition = Nothing
    Public ReadOnly Property Insumo_ItensMnt() As JoinCondition
      Get
        If Me._Insumo_ItensMnt_J Is Nothing Then
          Me._Insumo_ItensMnt_J = TearOff.Insumo_ItensMnt
        End If
        Return Me._Insumo_ItensMnt_J
      End Get
    End Property

    Private _NumPedido_ItensMnt_J As JoinCondition = Nothing
    Public ReadOnly Property NumPedido_ItensMnt() As JoinCondition
      Get
        If Me._NumPedido_ItensMnt_J Is Nothing Then
          Me._NumPedido_ItensMnt_J = TearOff.NumPedido_ItensMnt
        End If
        Return Me._NumPedido_ItensMnt_J
      End Get
    End Property

    Private _ItemPed_ItensMnt_J As JoinCondition = Nothing
    Public ReadOnly Property ItemPed_ItensMnt() As JoinCondition
      Get
        If Me._ItemPed_ItensMnt_J Is Nothing Then
          Me._ItemPed_ItensMnt_J = TearOff.ItemPed_ItensMnt
        End If
        Return Me._ItemPed_ItensMnt_J
      End Get
    End Property

    Private _Cotar_ItensMnt_J As JoinCondition = Nothing
    Public ReadOnly Property Cotar_ItensMnt() As JoinCondition
      Get
        If Me._Cotar_ItensMnt_J Is Nothing Then
          Me._Cotar_ItensMnt_J = TearOff.Cotar_ItensMnt
        End If
        Return Me._Cotar_ItensMnt_J
      End Get
    End Property

    Private _CodUn_ItensMnt_J As JoinCondition = Nothing
    Public ReadOnly Property CodUn_ItensMnt() As JoinCondition
      Get
        If Me._CodUn_ItensMnt_J Is Nothing Then
          Me._CodUn_ItensMnt_J = TearOff.CodUn_ItensMnt
        End If
        Return Me._CodUn_ItensMnt_J
      End Get
    End Property

    Private _CodRevGer_ItensMnt_J As JoinCondition = Nothing
    Public ReadOnly Property CodRevGer_ItensMnt() As JoinCondition
      Get
        If Me._CodRevGer_ItensMnt_J Is Nothing Then
          Me._CodRevGer_ItensMnt_J = TearOff.CodRevGer_ItensMnt
        End If
        Return Me._CodRevGer_ItensMnt_J
      End Get
    End Property

    Private _NumPatRevProg_ItensMnt_J As JoinCondition = Nothing
    Public ReadOnly Property NumPatRevProg_ItensMnt() As JoinCondition
      Get
        If Me._NumPatRevProg_ItensMnt_J Is Nothing Then
          Me._NumPatRevProg_ItensMnt_J = TearOff.NumPatRevProg_ItensMnt
        End If
        Return Me._NumPatRevProg_ItensMnt_J
      End Get
    End Property

    Private _NumRevProg_ItensMnt_J As JoinCondition = Nothing
    Public ReadOnly Property NumRevProg_ItensMnt() As JoinCondition
      Get
        If Me._NumRevProg_ItensMnt_J Is Nothing Then
          ' The cache lives only on this JoinClause instance. A JoinClause fetched again from
          ' JoinsProxy starts with an empty cache and goes through TearOff, which finds the same
          ' condition in the dictionary.
          Me._NumRevProg_ItensMnt_J = TearOff.NumRevProg_ItensMnt
        End If
        Return Me._NumRevProg_ItensMnt_J
      End Get
    End Property

#End Region
    ''' <summary>
    ''' Finds or creates one join condition per column in the shared JoinParameter, tagged with the
    ''' table name "ItensManut".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter
      ''' <summary>
      ''' Keeps only the JoinParameter, and every property below reads and writes that parameter's
      ''' JoinConditions.
      ''' </summary>
      Public Sub New(ByVal clause As JoinParameter)
        Me._clause = clause
      End Sub

#Region "JoinConditions TearOff's"
      Public ReadOnly Property Num_ItensMnt() As JoinCondition
        Get
          Dim where As JoinCondition
          ' The lookup key is the bare column name, the same key AddJoinCondition uses when no
          ' FromJoinClause is given.
          If _clause.JoinConditions.ContainsKey("Num_ItensMnt") Then
            where = _clause.JoinConditions.Item("Num_ItensMnt")
          Else
            ' Takes seven arguments: the column name, a new Parameter, an empty string, equal,
            ' False, Nothing and the table name ItensManut. AddJoinCondition in JoinClause passes
            ' the same shape, but with the caller's operand and Nothing as the table name.
            where = New JoinCondition(ColumnNames.Num_ItensMnt, _ItensManut.Parameters.Num_ItensMnt, "", WhereParameter.Operand.equal, False, Nothing, "ItensManut")
            ' Added to the shared dictionary, so the next read of this property takes the
            ' ContainsKey branch and returns this same object.
            _clause.AddJoinCondition(where)
          End If
          Return where
        End Get
      End Property

      Public ReadOnly Property NumMnt_ItensMnt() As JoinCondition
        Get
          Dim where As JoinCondition
          ' The quoted key here and ColumnNames.NumMnt_ItensMnt on the creation line are the same
          ' text. When a column is renamed, both must change together.
          If _clause.JoinConditions.ContainsKey("NumMnt_ItensMnt") Then
            where = _clause.JoinConditions.Item("NumMnt_ItensMnt")
          Else
            where = New JoinCondition(ColumnNames.NumMnt_ItensMnt, _ItensManut.Parameters.NumMnt_ItensMnt, "", WhereParameter.Operand.equal, False, Nothing, "ItensManut")
            _clause.AddJoinCondition(where)
          End If
          Return where
        End Get
      End Property

      Public ReadOnly Property NumPat_ItensMnt() As JoinCondition
        Get
          Dim where As JoinCondition
          If _clause.JoinConditions.ContainsKey("NumPat_ItensMnt") Then
            where = _clause.JoinConditions.Item("NumPat_ItensMnt")
          Else
            where = New JoinCondition(ColumnNames.NumPat_ItensMnt, _ItensManut.Parameters.NumPat_ItensMnt, "", WhereParameter.Operand.equal, False, Nothing, "ItensManut")
            _clause.AddJoinCondition(where)
          End If
          Return where
        End Get
      End Property

      Public ReadOnly Property CodIns_ItensMnt() As JoinCondition
        Get
          Dim where As JoinCondition
          If _clause.JoinConditions.ContainsKey("CodIns_ItensMnt") Then
            where = _clause.JoinConditions.Item("CodIns_ItensMnt")
          Else
            where = New JoinCondition(ColumnNames.CodIns_ItensMnt, _ItensManut.Parameters.CodIns_ItensMnt, "", WhereParameter.Operand.equal, False, Nothing, "ItensManut")
            _clause.AddJoinCondition(where)
          End If
          Return where
        End Get
      End Property

      Public ReadOnly Property Qtde_ItensMnt() As JoinCondition
        Get
          Dim where As JoinCondition
          If _clause.JoinConditions.ContainsKey("Qtde_ItensMnt") Then
            where = _clause.JoinConditions.Item("Qtde_ItensMnt")
          Else
            where = New JoinCondition(ColumnNames.Qtde_ItensMnt, _ItensManut.Parameters.Qtde_ItensMnt, "", WhereParameter.Operand.equal, False, Nothing, "ItensManut")
            _clause.AddJoinCondition(where)
          End If
          Return where
        End Get
      End Property

      Public ReadOnly Property PrecoUnit_ItensMnt() As JoinCondition
        Get
          Dim where As JoinCondition
          If _clause.JoinConditions.ContainsKey("PrecoUnit_ItensMnt") Then
            where = _clause.JoinConditions.Item("PrecoUnit_ItensMnt")
          Else
            where = New JoinCondition(ColumnNames.PrecoUnit_ItensMnt, _ItensManut.Parameters.PrecoUnit_ItensMnt, "", WhereParameter.Operand.equal, False, Nothing, "ItensManut")
            _clause.AddJoinCondition(where)
          End If
          Return where
        End Get
      End Property

      Public ReadOnly Property UsrAlt_ItensMnt() As JoinCondition
        Get
          Dim where As JoinCondition
          If _clause.JoinConditions.ContainsKey("UsrAlt_ItensMnt") Then
            where = _clause.JoinConditions.Item("UsrAlt_ItensMnt")
          Else
            where = New JoinCondition(ColumnNames.UsrAlt_ItensMnt, _ItensManut.Parameters.UsrAlt_ItensMnt, "", WhereParameter.Operand.equal, False, Nothing, "ItensManut")
            _clause.AddJoinCondition(where)
          End If
          Return where
        End Get
      End Property

      Public ReadOnly Property DataAlt_ItensMnt() As JoinCondition
        Get
          Dim where As JoinCondition
          If _clause.JoinConditions.ContainsKey("DataAlt_ItensMnt") Then
            where = _clause.JoinConditions.Item("DataAlt_ItensMnt")
          Else
            where = New JoinCondition(ColumnNames.DataAlt_ItensMnt, _ItensManut.Parameters.DataAlt_ItensMnt, "", WhereParameter.Operand.equal, False, Nothing, "ItensManut")
            _clause.AddJoinCondition(where)
          End If
          Return where
        End Get
      End Property

      Public ReadOnly Property Tipo_ItensMnt() As JoinCondition
        Get
          Dim where As JoinCondition
          If _clause.JoinConditions.ContainsKey("Tipo_ItensMnt") Then
            where = _clause.JoinConditions.Item("Tipo_ItensMnt")
          Else
            where = New JoinCondition(ColumnNames.Tipo_ItensMnt, _ItensManut.Parameters.Tipo_ItensMnt, "", WhereParameter.Operand.equal, False, Nothing, "ItensManut")
            _clause.AddJoinCondition(where)
          End If
          Return where
        End Get
      End Property

      Public ReadOnly Property Obs_ItensMnt() As JoinCondition
        Get
          Dim where As JoinCondition
          If _clause.JoinConditions.ContainsKey("Obs_ItensMnt") Then
            where = _clause.JoinConditions.Item("Obs_ItensMnt")
          Else
            where = New JoinCondition(ColumnNames.Obs_ItensMnt, _ItensManut.Parameters.Obs_ItensMnt, "", WhereParameter.Operand.equal, False, Nothing, "ItensManut")
            _clause.AddJoinCondition(where)
          End If
          Return where
        End Get
      End Property

      Public ReadOnly Property Anexos_ItensMnt() As JoinCondition
        Get
          Dim where As JoinCondition
          If _clause.JoinConditions.ContainsKey("Anexos_ItensMnt") Then
            where = _clause.JoinConditions.Item("Anexos_ItensMnt")
          Else
            where = New JoinCondition(ColumnNames.Anexos_ItensMnt, _ItensManut.Parameters.Anexos_ItensMnt, "", WhereParameter.Operand.equal, False, Nothing, "ItensManut")
            _clause.AddJoinCondition(where)
          End If
          Return where
        End Get
      End Property

      Public ReadOnly Property PorcServ_ItensMnt() As JoinCondition
        Get
          Dim where As JoinCondition
          If _clause.JoinConditions.ContainsKey("PorcServ_ItensMnt") Then
            where = _clause.JoinConditions.Item("PorcServ_ItensMnt")
          Else
            where = New JoinCondition(ColumnNames.PorcServ_ItensMnt, _ItensManut.Parameters.PorcServ_ItensMnt, "", WhereParameter.Operand.equal, False, Nothing, "ItensManut")
            _clause.AddJoinCondition(where)
          End If
          Return where
        End Get
      End Property

      Public ReadOnly Property NumProcPag_ItensMnt() As JoinCondition
        Get
          Dim where As JoinCondition
          If _clause.JoinConditions.ContainsKey("NumProcPag_ItensMnt") Then
            where = _clause.JoinConditions.Item("NumProcPag_ItensMnt")
          Else
            where = New JoinCondition(ColumnNames.NumProcPag_ItensMnt, _ItensManut.Parameters.NumProcPag_ItensMnt, "", WhereParameter.Operand.equal, False, Nothing, "ItensManut")
            _clause.AddJoinCondition(where)
          End If
          Return where
        End Get
      End Property

      Public ReadOnly Property Empresa_ItensMnt() As JoinCondition
        Get
          Dim where As JoinCondition
          If _clause.JoinConditions.ContainsKey("Empresa_ItensMnt") Then
            where = _clause.JoinConditions.Item("Empresa_ItensMnt")
          Else
            where = New JoinCondition(ColumnNames.Empresa_ItensMnt, _ItensManut.Parameters.Empresa_ItensMnt, "", WhereParameter.Operand.equal, False, Nothing, "ItensManut")
            _clause.AddJoinCondition(where)
          End If
          Return where
        End Get
      End Property

      Public ReadOnly Property Obra_ItensMnt() As JoinCondition
        Get
          Dim where As JoinCondition
          If _clause.JoinConditions.ContainsKey("Obra_ItensMnt") Then
            where = _clause.JoinConditions.Item("Obra_ItensMnt")
          Else
            where = New JoinCondition(ColumnNames.Obra_ItensMnt, _ItensManut.Parameters.Obra_ItensMnt, "", WhereParameter.Operand.equal, False, Nothing, "ItensManut")
            _clause.AddJoinCondition(where)
          End If
          Return where
        End Get
      End Property

      Public ReadOnly Property Insumo_ItensMnt() As JoinCondition
        Get
          Dim where As JoinCondition
          If _clause.JoinConditions.ContainsKey("Insumo_ItensMnt") Then
            where = _clause.JoinConditions.Item("Insumo_ItensMnt")
          Else
            where = New JoinCondition(ColumnNames.Insumo_ItensMnt, _ItensManut.Parameters.Insumo_ItensMnt, "", WhereParameter.Operand.equal, False, Nothing, "ItensManut")
            _clause.AddJoinCondition(where)
          End If
          Return where
        End Get
      End Property

      Public ReadOnly Property NumPedido_ItensMnt() As JoinCondition
        Get
          Dim where As JoinCondition
          If _clause.JoinConditions.ContainsKey("NumPedido_ItensMnt") Then
            where = _clause.JoinConditions.Item("NumPedido_ItensMnt")
          Else
            where = New JoinCondition(ColumnNames.NumPedido_ItensMnt, _ItensManut.Parameters.NumPedido_ItensMnt, "", WhereParameter.Operand.equal, False, Nothing, "ItensManut")
            _clause.AddJoinCondition(where)
          End If
          Return where
        End Get
      End Property

      Public ReadOnly Property ItemPed_ItensMnt() As JoinCondition
        Get
          Dim where As JoinCondition
          If _clause.JoinConditions.ContainsKey("ItemPed_ItensMnt") Then
            where = _clause.JoinConditions.Item("ItemPed_ItensMnt")
          Else
            where = New JoinCondition(ColumnNames.ItemPed_ItensMnt, _ItensManut.Parameters.ItemPed_ItensMnt, "", WhereParameter.Operand.equal, False, Nothing, "ItensManut")
            _clause.AddJoinCondition(where)
          End If
          Return where
        End Get
      End Property

      Public ReadOnly Property Cotar_ItensMnt() As JoinCondition
        Get
          Dim where As JoinCondition
          If _clause.JoinConditions.ContainsKey("Cotar_ItensMnt") Then
            where = _clause.JoinConditions.Item("Cotar_ItensMnt")
          Else
            where = New JoinCondition(ColumnNames.Cotar_ItensMnt, _ItensManut.Parameters.Cotar_ItensMnt, "", WhereParameter.Operand.equal, False, Nothing, "ItensManut")
            _clause.AddJoinCondition(where)
          End If
          Return where
        End Get
      End Property

      Public ReadOnly Property CodUn_ItensMnt() As JoinCondition
        Get
          Dim where As JoinCondition
          If _clause.JoinConditions.ContainsKey("CodUn_ItensMnt") Then
            where = _clause.JoinConditions.Item("CodUn_ItensMnt")
          Else
            where = New JoinCondition(ColumnNames.CodUn_ItensMnt, _ItensManut.Parameters.CodUn_ItensMnt, "", WhereParameter.Operand.equal, False, Nothing, "ItensManut")
            _clause.AddJoinCondition(where)
          End If
          Return where
        End Get
      End Property

      Public ReadOnly Property CodRevGer_ItensMnt() As JoinCondition
        Get
          Dim where As JoinCondition
          If _clause.JoinConditions.ContainsKey("CodRevGer_ItensMnt") Then
            where = _clause.JoinConditions.Item("CodRevGer_ItensMnt")
          Else
            where = New JoinCondition(ColumnNames.CodRevGer_ItensMnt, _ItensManut.Parameters.CodRevGer_ItensMnt, "", WhereParameter.Operand.equal, False, Nothing, "ItensManut")
            _clause.AddJoinCondition(where)
          End If
          Return where
        End Get
      End Property

      Public ReadOnly Property NumPatRevProg_ItensMnt() As JoinCondition
        Get
          Dim where As JoinCondition
          If _clause.JoinConditions.ContainsKey("NumPatRevProg_ItensMnt") Then
            where = _clause.JoinConditions.Item("NumPatRevProg_ItensMnt")
          Else
            where = New JoinCondition(ColumnNames.NumPatRevProg_ItensMnt, _ItensManut.Parameters.NumPatRevProg_ItensMnt, "", WhereParameter.Operand.equal, False, Nothing, "ItensManut")
            _clause.AddJoinCondition(where)
          End If
          Return where
        End Get
      End Property

      Public ReadOnly Property NumRevProg_ItensMnt() As JoinCondition
        Get
          Dim where As JoinCondition
          If _clause.JoinConditions.ContainsKey("NumRevProg_ItensMnt") Then
            where = _clause.JoinConditions.Item("NumRevProg_ItensMnt")
          Else
            ' This is the last TearOff. Each of the 23 follows the same find-or-create shape and
            ' differs only in the key, the ColumnNames constant and the Parameters property.
            where = New JoinCondition(ColumnNames.NumRevProg_ItensMnt, _ItensManut.Parameters.NumRevProg_ItensMnt, "", WhereParameter.Operand.equal, False, Nothing, "ItensManut")
            _clause.AddJoinCondition(where)
          End If
          Return where
        End Get
      End Property

#End Region
      ''' <summary>
      ''' Set once in the constructor and read by every property above.
      ''' </summary>
      Private _clause As JoinParameter
    End Class
  End Class

  ''' <summary>
  ''' Typed view of the joins list: indexing by alias gives a JoinClause for this entity.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
    Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

    ''' <summary>
    ''' Overloads this indexer to return the typed JoinClause in place of the base item type.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As _ItensManut.JoinClause
      Get
        ' An unknown alias gives Nothing rather than an error.
        If Me.Contains(JoinedAlias) Then
          ' A new wrapper is made on each lookup. Its cached properties last only as long as the
          ' wrapper, while the conditions themselves stay in the underlying JoinParameter.
          Return New _ItensManut.JoinClause(MyBase.Item(JoinedAlias))
        End If
        Return Nothing
      End Get
    End Property

  End Class

  ''' <summary>
  ''' Stays Nothing until Joins is first read, so SetJoins is never called for an entity that does
  ''' not use joins.
  ''' </summary>
  Private _joins As JoinsProxy = Nothing
  ''' <summary>
  ''' The joins list is created once and registered with the query on first access. Later reads
  ''' return the same list, so it is not registered twice.
  ''' </summary>
  Public ReadOnly Property Joins() As JoinsProxy
    Get
      If (_joins Is Nothing) Then
        _joins = New JoinsProxy()
        ' SetJoins runs only once, when the list is created, so the Query and this property always
        ' refer to the same JoinsProxy.
        MyBase.Query.SetJoins(_joins)
      End If
      Return _joins
    End Get
  End Property
  ''' <summary>The tables ItensManut is joined with; TableAlias is the alias (the table name) each is joined under.</summary>
  <System.Runtime.InteropServices.ComVisible(False)> Public Class Relations
    ''' <summary>
    ''' Each nested class holds one alias constant. For example,
    ''' Joins(Relations.Patrimonio.TableAlias) gives the JoinClause for a join added under
    ''' Patrimonio, or Nothing if there is no such join.
    ''' </summary>
    Public Class Manutencao
      Public Const TableAlias As String = "Manutencao"
    End Class
    Public Class Patrimonio
      Public Const TableAlias As String = "Patrimonio"
    End Class
    Public Class InsumosGeral
      Public Const TableAlias As String = "InsumosGeral"
    End Class
    Public Class ItensCot_temp
      Public Const TableAlias As String = "ItensCot_temp"
    End Class
    Public Class Pedidos
      Public Const TableAlias As String = "Pedidos"
    End Class
    Public Class UnidInsumoGeral
      Public Const TableAlias As String = "UnidInsumoGeral"
    End Class
    Public Class Cotacao
      Public Const TableAlias As String = "Cotacao"
    End Class
    Public Class Simulacoes
      Public Const TableAlias As String = "Simulacoes"
    End Class
    Public Class ItensSimulados
      Public Const TableAlias As String = "ItensSimulados"
    End Class
    Public Class ItensSimuladosConf
      Public Const TableAlias As String = "ItensSimuladosConf"
    End Class
  End Class
#End Region

#Region "Add/Insert/Update/Delete"

#Region "ValidaDados"
  ''' <summary>
  ''' Throw without an argument rethrows the caught exception with its original stack trace.
  ''' </summary>
  Private Sub ValidaDados(ByVal objItensManutInfo As ItensManutInfo)
    Try
      ' AddNew(info), Insert and Alter all call this before they touch the recordset or the
      ' database, so a check added in ValidaDadosNotNull takes effect on all three.
      ValidaDadosNotNull(objItensManutInfo)
    Catch ex As Exception
      Throw
    End Try
  End Sub

#End Region

#Region "ValidaDELETE"
  ''' <summary>
  ''' Called with the key before every delete, in both Delete overloads.
  ''' </summary>
  Private Sub ValidaDELETE(ByVal NumMnt_ItensMnt As Int32, ByVal NumPat_ItensMnt As Int32, ByVal Num_ItensMnt As Int32)

  End Sub
#End Region

#Region "ValidaDadosNotNull"
  ''' <summary>
  ''' Throws ExceptionValoresInvalidos only when sErro holds text. The message is collected in sErro
  ''' and thrown once at the end.
  ''' </summary>
  Private Sub ValidaDadosNotNull(ByVal objItensManutInfo As ItensManutInfo)
    Dim sErro As String
    sErro = ""
    Try
      If sErro <> "" Then Throw New ExceptionValoresInvalidos("", sErro)
    Catch ex As Exception
      Throw
    End Try


  End Sub
#End Region

#Region "Add"
  ''' <summary>
  ''' Upserts in memory. When rows are loaded and a row with the same key exists, that row is
  ''' overwritten; otherwise a new row is added. Nothing is written to the database here.
  ''' </summary>
  Public Overloads Sub AddNew(ByVal objItensManutInfo As ItensManutInfo)

    Try
      ' Runs before any row is added or found, so a validation error leaves the recordset as it
      ' was.
      ValidaDados(objItensManutInfo)
      ' With an empty recordset there is nothing to search, so a new row is added directly.
      If Me.RowCount <> 0 Then
        ' FindByPrimaryKey moves the cursor. When a loaded row has the key, that row becomes
        ' current, and the assignments below write into it.
        MyBase.FindByPrimaryKey(objItensManutInfo)
        ' EOF after the search means no loaded row has this key.
        If Me.DefaultView.EOF Then
          ' For example, with rows loaded and the key NumMnt 10, NumPat 3, Num 1 already among
          ' them, no row is added and RowCount stays the same. When the key is absent, a row is
          ' added here and RowCount grows by one.
          MyBase.AddNew()
        End If
      Else
        ' An empty recordset skips FindByPrimaryKey entirely.
        MyBase.AddNew()
      End If

      ' The key columns are copied without a null check, so the info object must carry all three.
      Me.Num_ItensMnt = objItensManutInfo.Num_ItensMnt
      Me.NumMnt_ItensMnt = objItensManutInfo.NumMnt_ItensMnt
      Me.NumPat_ItensMnt = objItensManutInfo.NumPat_ItensMnt

      ' Each optional column is copied as null when it is null in the source, so a reused row does
      ' not keep its old value.
      If objItensManutInfo.IsColumnNull(objItensManutInfo.ColumnNames().CodIns_ItensMnt) Then
        ' The column name comes from the info object's ColumnNames(), and SetColumnNull on this
        ' entity uses it; both sides name the column with the same text.
        Me.SetColumnNull(objItensManutInfo.ColumnNames().CodIns_ItensMnt)
      Else
        ' The value goes through the typed setter, so a text value longer than its declared
        ' VarChar size is passed on unchanged here.
        Me.CodIns_ItensMnt = objItensManutInfo.CodIns_ItensMnt
      End If
      If objItensManutInfo.IsColumnNull(objItensManutInfo.ColumnNames().Qtde_ItensMnt) Then
        Me.SetColumnNull(objItensManutInfo.ColumnNames().Qtde_ItensMnt)
      Else
        Me.Qtde_ItensMnt = objItensManutInfo.Qtde_ItensMnt
      End If
      If objItensManutInfo.IsColumnNull(objItensManutInfo.ColumnNames().PrecoUnit_ItensMnt) Then
        Me.SetColumnNull(objItensManutInfo.ColumnNames().PrecoUnit_ItensMnt)
      Else
        Me.PrecoUnit_ItensMnt = objItensManutInfo.PrecoUnit_ItensMnt
      End If
      If objItensManutInfo.IsColumnNull(objItensManutInfo.ColumnNames().UsrAlt_ItensMnt) Then
        Me.SetColumnNull(objItensManutInfo.ColumnNames().UsrAlt_ItensMnt)
      Else
        Me.UsrAlt_ItensMnt = objItensManutInfo.UsrAlt_ItensMnt
      End If
      If objItensManutInfo.IsColumnNull(objItensManutInfo.ColumnNames().DataAlt_ItensMnt) Then
        Me.SetColumnNull(objItensManutInfo.ColumnNames().DataAlt_ItensMnt)
      Else
        ' DataAlt is copied from the info object as given; this method does not fill it in itself.
        Me.DataAlt_ItensMnt = objItensManutInfo.DataAlt_ItensMnt
      End If
      If objItensManutInfo.IsColumnNull(objItensManutInfo.ColumnNames().Tipo_ItensMnt) Then
        Me.SetColumnNull(objItensManutInfo.ColumnNames().Tipo_ItensMnt)
      Else
        Me.Tipo_ItensMnt = objItensManutInfo.Tipo_ItensMnt
      End If
      If objItensManutInfo.IsColumnNull(objItensManutInfo.ColumnNames().Obs_ItensMnt) Then
        Me.SetColumnNull(objItensManutInfo.ColumnNames().Obs_ItensMnt)
      Else
        Me.Obs_ItensMnt = objItensManutInfo.Obs_ItensMnt
      End If
      If objItensManutInfo.IsColumnNull(objItensManutInfo.ColumnNames().Anexos_ItensMnt) Then
        Me.SetColumnNull(objItensManutInfo.ColumnNames().Anexos_ItensMnt)
      Else
        Me.Anexos_ItensMnt = objItensManutInfo.Anexos_ItensMnt
      End If
      If objItensManutInfo.IsColumnNull(objItensManutInfo.ColumnNames().PorcServ_ItensMnt) Then
        Me.SetColumnNull(objItensManutInfo.ColumnNames().PorcServ_ItensMnt)
      Else
        Me.PorcServ_ItensMnt = objItensManutInfo.PorcServ_ItensMnt
      End If
      If objItensManutInfo.IsColumnNull(objItensManutInfo.ColumnNames().NumProcPag_ItensMnt) Then
        Me.SetColumnNull(objItensManutInfo.ColumnNames().NumProcPag_ItensMnt)
      Else
        Me.NumProcPag_ItensMnt = objItensManutInfo.NumProcPag_ItensMnt
      End If
      If objItensManutInfo.IsColumnNull(objItensManutInfo.ColumnNames().Empresa_ItensMnt) Then
        Me.SetColumnNull(objItensManutInfo.ColumnNames().Empresa_ItensMnt)
      Else
        Me.Empresa_ItensMnt = objItensManutInfo.Empresa_ItensMnt
      End If
      If objItensManutInfo.IsColumnNull(objItensManutInfo.ColumnNames().Obra_ItensMnt) Then
        Me.SetColumnNull(objItensManutInfo.ColumnNames().Obra_ItensMnt)
      Else
        Me.Obra_ItensMnt = objItensManutInfo.Obra_ItensMnt
      End If
      If objItensManutInfo.IsColumnNull(objItensManutInfo.ColumnNames().Insumo_ItensMnt) Then
        Me.SetColumnNull(objItensManutInfo.ColumnNames().Insumo_ItensMnt)
      Else
        Me.Insumo_ItensMnt = objItensManutInfo.Insumo_ItensMnt
      End If
      If objItensManutInfo.IsColumnNull(objItensManutInfo.ColumnNames().NumPedido_ItensMnt) Then
        Me.SetColumnNull(objItensManutInfo.ColumnNames().NumPedido_ItensMnt)
      Else
        Me.NumPedido_ItensMnt = objItensManutInfo.NumPedido_ItensMnt
      End If
      If objItensManutInfo.IsColumnNull(objItensManutInfo.ColumnNames().ItemPed_ItensMnt) Then
        Me.SetColumnNull(objItensManutInfo.ColumnNames().ItemPed_ItensMnt)
      Else
        Me.ItemPed_ItensMnt = objItensManutInfo.ItemPed_ItensMnt
      End If
      ' Cotar is copied without a null check, unlike the other non-key columns.
      Me.Cotar_ItensMnt = objItensManutInfo.Cotar_ItensMnt
      If objItensManutInfo.IsColumnNull(objItensManutInfo.ColumnNames().CodUn_ItensMnt) Then
        Me.SetColumnNull(objItensManutInfo.ColumnNames().CodUn_ItensMnt)
      Else
        Me.CodUn_ItensMnt = objItensManutInfo.CodUn_ItensMnt
      End If
      If objItensManutInfo.IsColumnNull(objItensManutInfo.ColumnNames().CodRevGer_ItensMnt) Then
        Me.SetColumnNull(objItensManutInfo.ColumnNames().CodRevGer_ItensMnt)
      Else
        Me.CodRevGer_ItensMnt = objItensManutInfo.CodRevGer_ItensMnt
      End If
      If objItensManutInfo.IsColumnNull(objItensManutInfo.ColumnNames().NumPatRevProg_ItensMnt) Then
        Me.SetColumnNull(objItensManutInfo.ColumnNames().NumPatRevProg_ItensMnt)
      Else
        Me.NumPatRevProg_ItensMnt = objItensManutInfo.NumPatRevProg_ItensMnt
      End If
      If objItensManutInfo.IsColumnNull(objItensManutInfo.ColumnNames().NumRevProg_ItensMnt) Then
        Me.SetColumnNull(objItensManutInfo.ColumnNames().NumRevProg_ItensMnt)
      Else
        Me.NumRevProg_ItensMnt = objItensManutInfo.NumRevProg_ItensMnt
      End If

    Catch ex As Exception

      ' The exception is rethrown unchanged. A failure partway through leaves the added or found
      ' row in the recordset, with the columns assigned up to that point.
      Throw
    End Try

  End Sub
#End Region

#Region "Insert"
  ''' <summary>
  ''' Validation runs before the base insert, so a failed check sends nothing to the database.
  ''' </summary>
  Public Sub Insert(ByVal objItensManutInfo As ItensManutInfo)

    Try
      ValidaDados(objItensManutInfo)
      ' The whole info object goes to the base Insert, and this method makes no change to the
      ' loaded rows itself.
      MyBase.Insert(objItensManutInfo)
    Catch ex As Exception

      ' The catch adds nothing, so callers see the original error from validation or from the base
      ' Insert.
      Throw
    End Try

  End Sub
#End Region

#Region "Alter"
  ''' <summary>
  ''' Validation runs before the base update, so a failed check sends nothing to the database.
  ''' </summary>
  Public Sub Alter(ByVal objItensManutInfo As ItensManutInfo)

    Try
      ValidaDados(objItensManutInfo)
      ' Unlike Delete(info), Alter makes no change to the loaded rows after the base call.
      MyBase.Alter(objItensManutInfo)
    Catch ex As Exception

      Throw
    End Try

  End Sub
#End Region

#Region "Delete"
  ''' <summary>
  ''' Builds an info object holding only the three key values and hands it to the object overload.
  ''' </summary>
  Public Overloads Sub Delete(ByVal NumMnt_ItensMnt As Int32, ByVal NumPat_ItensMnt As Int32, ByVal Num_ItensMnt As Int32)
    Try
      ' Validation runs on the raw key before the info object is built.
      ValidaDELETE(NumMnt_ItensMnt, NumPat_ItensMnt, Num_ItensMnt)
      ' Only the three key values are set on this new object; the other columns stay unset.
      Dim objItensManutInfo As New ItensManutInfo()
      objItensManutInfo.Num_ItensMnt = Num_ItensMnt
      objItensManutInfo.NumMnt_ItensMnt = NumMnt_ItensMnt
      objItensManutInfo.NumPat_ItensMnt = NumPat_ItensMnt
      ' Me.Delete resolves to the ItensManutInfo overload, which runs ValidaDELETE again with the
      ' same key before it deletes.
      Me.Delete(objItensManutInfo)
    Catch ex As Exception

      Throw
    End Try
  End Sub


  ''' <summary>
  ''' Deletes in the database first, then drops the same row from the loaded recordset so the
  ''' in-memory view matches.
  ''' </summary>
  Public Overloads Sub Delete(ByVal objItensManutInfo As ItensManutInfo)
    Dim objItensManutDAO As New ItensManut
    Try
      ' ValidaDELETE takes the key in NumMnt, NumPat, Num order, read from the info object.
      ValidaDELETE(objItensManutInfo.NumMnt_ItensMnt, objItensManutInfo.NumPat_ItensMnt, objItensManutInfo.Num_ItensMnt)
      ' The database delete runs before any local change. If it throws, the loaded rows are left
      ' untouched.
      MyBase.Delete(objItensManutInfo)
      ' Only runs when rows are loaded; with none there is nothing local to remove.
      If Me.RowCount <> 0 Then
        ' Saves the cursor position and filter, because FindByPrimaryKey moves the cursor.
        ' RestaurarPosicaoFiltro puts them back afterwards.
        Me.ArmazenarPosicaoEFiltro()
        ' A separate info object carrying only the key is used for the local search.
        Dim objWorkItensManutInfo As New ItensManutInfo()
        ' Only the key is copied, so the search sees none of the other column values from the
        ' caller's object.
        objWorkItensManutInfo.Num_ItensMnt = objItensManutInfo.Num_ItensMnt
        objWorkItensManutInfo.NumMnt_ItensMnt = objItensManutInfo.NumMnt_ItensMnt
        objWorkItensManutInfo.NumPat_ItensMnt = objItensManutInfo.NumPat_ItensMnt
        ' The search moves the cursor to the row with this key, or to EOF when no loaded row has
        ' it.
        MyBase.FindByPrimaryKey(objWorkItensManutInfo)
        ' Not finding the row locally is not an error; the row may never have been loaded.
        If Not Me.DefaultView.EOF Then
          ' Deletes only the current row, which is the one the search found.
          Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
          ' Accepting the change on the current row keeps the local delete from being sent to the
          ' database again.
          Me.AcceptChanges(AffectEnum.adAffectCurrent)
        End If
        ' Runs whether or not a row was found, so the cursor position and the filter are put back
        ' in both cases.
        Me.RestaurarPosicaoFiltro()
      End If
    Catch ex As Exception

      Throw
    End Try
  End Sub

#End Region

#Region "GetInfoData"
  ''' <summary>
  ''' Copies the current row into a new info object. When there is no current row, that is, when
  ''' the cursor is at BOF or EOF, the returned object has no values set.
  ''' </summary>
  Public Function GetInfoData() As ItensManutInfo
    ' A new object is made on each call, so changing the result does not change the row.
    Dim objWorkItensManutInfo As New ItensManutInfo()
    ' Both BOF and EOF are checked, because an empty recordset, or a cursor moved past either end,
    ' has no current row to read.
    If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
      ' The key columns are copied without a null check.
      objWorkItensManutInfo.Num_ItensMnt = Me.Num_ItensMnt
      objWorkItensManutInfo.NumMnt_ItensMnt = Me.NumMnt_ItensMnt
      objWorkItensManutInfo.NumPat_ItensMnt = Me.NumPat_ItensMnt
      ' A null column is left unset in the returned object, so the reader can tell it apart from a
      ' stored value.
      If Not Me.IsColumnNull("CodIns_ItensMnt") Then
        objWorkItensManutInfo.CodIns_ItensMnt = Me.CodIns_ItensMnt
      End If
      If Not Me.IsColumnNull("Qtde_ItensMnt") Then
        objWorkItensManutInfo.Qtde_ItensMnt = Me.Qtde_ItensMnt
      End If
      If Not Me.IsColumnNull("PrecoUnit_ItensMnt") Then
        objWorkItensManutInfo.PrecoUnit_ItensMnt = Me.PrecoUnit_ItensMnt
      End If
      If Not Me.IsColumnNull("UsrAlt_ItensMnt") Then
        objWorkItensManutInfo.UsrAlt_ItensMnt = Me.UsrAlt_ItensMnt
      End If
      If Not Me.IsColumnNull("DataAlt_ItensMnt") Then
        objWorkItensManutInfo.DataAlt_ItensMnt = Me.DataAlt_ItensMnt
      End If
      If Not Me.IsColumnNull("Tipo_ItensMnt") Then
        objWorkItensManutInfo.Tipo_ItensMnt = Me.Tipo_ItensMnt
      End If
      If Not Me.IsColumnNull("Obs_ItensMnt") Then
        objWorkItensManutInfo.Obs_ItensMnt = Me.Obs_ItensMnt
      End If
      If Not Me.IsColumnNull("Anexos_ItensMnt") Then
        objWorkItensManutInfo.Anexos_ItensMnt = Me.Anexos_ItensMnt
      End If
      If Not Me.IsColumnNull("PorcServ_ItensMnt") Then
        objWorkItensManutInfo.PorcServ_ItensMnt = Me.PorcServ_ItensMnt
      End If
      If Not Me.IsColumnNull("NumProcPag_ItensMnt") Then
        objWorkItensManutInfo.NumProcPag_ItensMnt = Me.NumProcPag_ItensMnt
      End If
      If Not Me.IsColumnNull("Empresa_ItensMnt") Then
        objWorkItensManutInfo.Empresa_ItensMnt = Me.Empresa_ItensMnt
      End If
      If Not Me.IsColumnNull("Obra_ItensMnt") Then
        objWorkItensManutInfo.Obra_ItensMnt = Me.Obra_ItensMnt
      End If
      If Not Me.IsColumnNull("Insumo_ItensMnt") Then
        objWorkItensManutInfo.Insumo_ItensMnt = Me.Insumo_ItensMnt
      End If
      If Not Me.IsColumnNull("NumPedido_ItensMnt") Then
        objWorkItensManutInfo.NumPedido_ItensMnt = Me.NumPedido_ItensMnt
      End If
      If Not Me.IsColumnNull("ItemPed_ItensMnt") Then
        objWorkItensManutInfo.ItemPed_ItensMnt = Me.ItemPed_ItensMnt
      End If
      ' Cotar is copied without a null check, unlike the other non-key columns.
      objWorkItensManutInfo.Cotar_ItensMnt = Me.Cotar_ItensMnt
      If Not Me.IsColumnNull("CodUn_ItensMnt") Then
        objWorkItensManutInfo.CodUn_ItensMnt = Me.CodUn_ItensMnt
      End If
      If Not Me.IsColumnNull("CodRevGer_ItensMnt") Then
        objWorkItensManutInfo.CodRevGer_ItensMnt = Me.CodRevGer_ItensMnt
      End If
      If Not Me.IsColumnNull("NumPatRevProg_ItensMnt") Then
        objWorkItensManutInfo.NumPatRevProg_ItensMnt = Me.NumPatRevProg_ItensMnt
      End If
      If Not Me.IsColumnNull("NumRevProg_ItensMnt") Then
        objWorkItensManutInfo.NumRevProg_ItensMnt = Me.NumRevProg_ItensMnt
      End If
    End If
    Return objWorkItensManutInfo
  End Function
#End Region

#End Region

#Region "Parameters"
  ''' <summary>
  ''' Each property builds a new Parameter on every read, so one command's values never leak into
  ''' another command.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters
    Public Shared ReadOnly Property Num_ItensMnt As Parameter
      Get
        ' Size is 0 for Int because the type fixes the width. The same holds for the SmallInt,
        ' TinyInt, Bit and DateTime parameters below.
        Return UAUADODBUtil.CriaADODBAParameter("@Num_ItensMnt", SqlDbType.Int, 0)
      End Get
    End Property
    Public Shared ReadOnly Property NumMnt_ItensMnt As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@NumMnt_ItensMnt", SqlDbType.Int, 0)
      End Get
    End Property
    Public Shared ReadOnly Property NumPat_ItensMnt As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@NumPat_ItensMnt", SqlDbType.Int, 0)
      End Get
    End Property
    Public Shared ReadOnly Property CodIns_ItensMnt As Parameter
      Get
        ' The size must match the column definition, ten characters here. Values longer than the
        ' declared size are not accepted as they are.
        Return UAUADODBUtil.CriaADODBAParameter("@CodIns_ItensMnt", SqlDbType.VarChar, 10)
      End Get
    End Property
    Public Shared ReadOnly Property Qtde_ItensMnt As Parameter
      Get
        ' Declared with precision 18 and scale 6, up to six decimal places.
        Return UAUADODBUtil.CriaADODBAParameter("@Qtde_ItensMnt", DataTypeEnum.adDouble, 18, 6)
      End Get
    End Property
    Public Shared ReadOnly Property PrecoUnit_ItensMnt As Parameter
      Get
        ' Uses the same DataTypeEnum overload, with 18 and 6, as Qtde_ItensMnt.
        Return UAUADODBUtil.CriaADODBAParameter("@PrecoUnit_ItensMnt", DataTypeEnum.adDouble, 18, 6)
      End Get
    End Property
    Public Shared ReadOnly Property UsrAlt_ItensMnt As Parameter
      Get
        ' Size 50, the largest of the VarChar parameters here.
        Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ItensMnt", SqlDbType.VarChar, 50)
      End Get
    End Property
    Public Shared ReadOnly Property DataAlt_ItensMnt As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_ItensMnt", SqlDbType.DateTime, 0)
      End Get
    End Property
    Public Shared ReadOnly Property Tipo_ItensMnt As Parameter
      Get
        ' TinyInt, matching the Byte property.
        Return UAUADODBUtil.CriaADODBAParameter("@Tipo_ItensMnt", SqlDbType.TinyInt, 0)
      End Get
    End Property
    Public Shared ReadOnly Property Obs_ItensMnt As Parameter
      Get
        ' 1073741823 is 2^30 - 1, the largest character count an ntext value can hold.
        Return UAUADODBUtil.CriaADODBAParameter("@Obs_ItensMnt", SqlDbType.NText, 1073741823)
      End Get
    End Property
    Public Shared ReadOnly Property Anexos_ItensMnt As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Anexos_ItensMnt", SqlDbType.TinyInt, 0)
      End Get
    End Property
    Public Shared ReadOnly Property PorcServ_ItensMnt As Parameter
      Get
        ' The third column that uses adDouble with 18 and 6, alongside Qtde and PrecoUnit.
        Return UAUADODBUtil.CriaADODBAParameter("@PorcServ_ItensMnt", DataTypeEnum.adDouble, 18, 6)
      End Get
    End Property
    Public Shared ReadOnly Property NumProcPag_ItensMnt As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@NumProcPag_ItensMnt", SqlDbType.Int, 0)
      End Get
    End Property
    Public Shared ReadOnly Property Empresa_ItensMnt As Parameter
      Get
        ' SmallInt, matching the Int16 property. ItemPed below uses the same type.
        Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ItensMnt", SqlDbType.SmallInt, 0)
      End Get
    End Property
    Public Shared ReadOnly Property Obra_ItensMnt As Parameter
      Get
        ' The declared size is five characters, against ten for CodIns and Insumo.
        Return UAUADODBUtil.CriaADODBAParameter("@Obra_ItensMnt", SqlDbType.VarChar, 5)
      End Get
    End Property
    Public Shared ReadOnly Property Insumo_ItensMnt As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@Insumo_ItensMnt", SqlDbType.VarChar, 10)
      End Get
    End Property
    Public Shared ReadOnly Property NumPedido_ItensMnt As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@NumPedido_ItensMnt", SqlDbType.Int, 0)
      End Get
    End Property
    Public Shared ReadOnly Property ItemPed_ItensMnt As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@ItemPed_ItensMnt", SqlDbType.SmallInt, 0)
      End Get
    End Property
    Public Shared ReadOnly Property Cotar_ItensMnt As Parameter
      Get
        ' Bit, matching the Boolean property Cotar_ItensMnt.
        Return UAUADODBUtil.CriaADODBAParameter("@Cotar_ItensMnt", SqlDbType.Bit, 0)
      End Get
    End Property
    Public Shared ReadOnly Property CodUn_ItensMnt As Parameter
      Get
        ' VarChar with size 5, the same as Obra.
        Return UAUADODBUtil.CriaADODBAParameter("@CodUn_ItensMnt", SqlDbType.VarChar, 5)
      End Get
    End Property
    Public Shared ReadOnly Property CodRevGer_ItensMnt As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@CodRevGer_ItensMnt", SqlDbType.Int, 0)
      End Get
    End Property
    Public Shared ReadOnly Property NumPatRevProg_ItensMnt As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@NumPatRevProg_ItensMnt", SqlDbType.Int, 0)
      End Get
    End Property
    Public Shared ReadOnly Property NumRevProg_ItensMnt As Parameter
      Get
        ' Every parameter name is an '@' followed by the column name. GetInsertCommand turns the
        ' names back into columns by removing the '@', so every parameter must follow this naming.
        Return UAUADODBUtil.CriaADODBAParameter("@NumRevProg_ItensMnt", SqlDbType.Int, 0)
      End Get
    End Property
  End Class
#End Region


#Region "Aggregate Clause"
  ''' <summary>
  ''' Builds the entity's aggregates. The TearOff properties add a new aggregate on every read,
  ''' while the cached properties add each column at most once until AggregateClauseReset.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause
    ''' <summary>
    ''' Keeps the entity so that each aggregate can be registered on its Query.
    ''' </summary>
    Public Sub New(ByVal entity As BusinessEntity)
      Me._entity = entity
    End Sub

    Private _tearOff As TearOffAggregateParameter
    Public ReadOnly Property TearOff As TearOffAggregateParameter
      Get
        If _tearOff Is Nothing Then
          ' Created once per clause and given Me, so the TearOff reaches _entity through this
          ' clause.
          _tearOff = New TearOffAggregateParameter(Me)
        End If

        Return _tearOff
      End Get
    End Property

#Region "AggregateParameter TearOff's"
    <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

      Public Sub New(ByVal clause As AggregateClause)
        Me._clause = clause
      End Sub

      ''' <summary>
      ''' Each read creates and registers a new aggregate parameter on the query. Two reads give two
      ''' aggregates on the same column.
      ''' </summary>
      Public ReadOnly Property Num_ItensMnt() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ItensMnt, Parameters.Num_ItensMnt)
          ' The aggregate is registered as soon as the property is read, not when anything is set
          ' on it, so reading the property alone adds an aggregate to the query.
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumMnt_ItensMnt() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMnt_ItensMnt, Parameters.NumMnt_ItensMnt)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumPat_ItensMnt() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPat_ItensMnt, Parameters.NumPat_ItensMnt)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property CodIns_ItensMnt() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_ItensMnt, Parameters.CodIns_ItensMnt)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Qtde_ItensMnt() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_ItensMnt, Parameters.Qtde_ItensMnt)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property PrecoUnit_ItensMnt() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoUnit_ItensMnt, Parameters.PrecoUnit_ItensMnt)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property UsrAlt_ItensMnt() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_ItensMnt, Parameters.UsrAlt_ItensMnt)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property DataAlt_ItensMnt() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_ItensMnt, Parameters.DataAlt_ItensMnt)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Tipo_ItensMnt() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_ItensMnt, Parameters.Tipo_ItensMnt)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Obs_ItensMnt() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_ItensMnt, Parameters.Obs_ItensMnt)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Anexos_ItensMnt() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_ItensMnt, Parameters.Anexos_ItensMnt)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property PorcServ_ItensMnt() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcServ_ItensMnt, Parameters.PorcServ_ItensMnt)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumProcPag_ItensMnt() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProcPag_ItensMnt, Parameters.NumProcPag_ItensMnt)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Empresa_ItensMnt() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ItensMnt, Parameters.Empresa_ItensMnt)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Obra_ItensMnt() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ItensMnt, Parameters.Obra_ItensMnt)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Insumo_ItensMnt() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Insumo_ItensMnt, Parameters.Insumo_ItensMnt)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumPedido_ItensMnt() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPedido_ItensMnt, Parameters.NumPedido_ItensMnt)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property ItemPed_ItensMnt() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemPed_ItensMnt, Parameters.ItemPed_ItensMnt)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Cotar_ItensMnt() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cotar_ItensMnt, Parameters.Cotar_ItensMnt)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property CodUn_ItensMnt() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodUn_ItensMnt, Parameters.CodUn_ItensMnt)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property CodRevGer_ItensMnt() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodRevGer_ItensMnt, Parameters.CodRevGer_ItensMnt)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumPatRevProg_ItensMnt() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPatRevProg_ItensMnt, Parameters.NumPatRevProg_ItensMnt)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumRevProg_ItensMnt() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRevProg_ItensMnt, Parameters.NumRevProg_ItensMnt)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Private _clause As AggregateClause
    End Class
#End Region

    ''' <summary>
    ''' The first read registers the aggregate through TearOff. Later reads return the same object
    ''' without registering it again.
    ''' </summary>
    Public ReadOnly Property Num_ItensMnt() As AggregateParameter
      Get
        If Me._Num_ItensMnt_W Is Nothing Then
          Me._Num_ItensMnt_W = TearOff.Num_ItensMnt
        End If
        Return Me._Num_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property NumMnt_ItensMnt() As AggregateParameter
      Get
        If Me._NumMnt_ItensMnt_W Is Nothing Then
          Me._NumMnt_ItensMnt_W = TearOff.NumMnt_ItensMnt
        End If
        Return Me._NumMnt_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property NumPat_ItensMnt() As AggregateParameter
      Get
        If Me._NumPat_ItensMnt_W Is Nothing Then
          Me._NumPat_ItensMnt_W = TearOff.NumPat_ItensMnt
        End If
        Return Me._NumPat_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property CodIns_ItensMnt() As AggregateParameter
      Get
        If Me._CodIns_ItensMnt_W Is Nothing Then
          Me._CodIns_ItensMnt_W = TearOff.CodIns_ItensMnt
        End If
        Return Me._CodIns_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property Qtde_ItensMnt() As AggregateParameter
      Get
        If Me._Qtde_ItensMnt_W Is Nothing Then
          ' For example, reading Aggregate.Qtde_ItensMnt twice adds one aggregate, while reading
          ' Aggregate.TearOff.Qtde_ItensMnt twice adds two.
          Me._Qtde_ItensMnt_W = TearOff.Qtde_ItensMnt
        End If
        Return Me._Qtde_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property PrecoUnit_ItensMnt() As AggregateParameter
      Get
        If Me._PrecoUnit_ItensMnt_W Is Nothing Then
          Me._PrecoUnit_ItensMnt_W = TearOff.PrecoUnit_ItensMnt
        End If
        Return Me._PrecoUnit_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property UsrAlt_ItensMnt() As AggregateParameter
      Get
        If Me._UsrAlt_ItensMnt_W Is Nothing Then
          Me._UsrAlt_ItensMnt_W = TearOff.UsrAlt_ItensMnt
        End If
        Return Me._UsrAlt_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property DataAlt_ItensMnt() As AggregateParameter
      Get
        If Me._DataAlt_ItensMnt_W Is Nothing Then
          Me._DataAlt_ItensMnt_W = TearOff.DataAlt_ItensMnt
        End If
        Return Me._DataAlt_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property Tipo_ItensMnt() As AggregateParameter
      Get
        If Me._Tipo_ItensMnt_W Is Nothing Then
          Me._Tipo_ItensMnt_W = TearOff.Tipo_ItensMnt
        End If
        Return Me._Tipo_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property Obs_ItensMnt() As AggregateParameter
      Get
        If Me._Obs_ItensMnt_W Is Nothing Then
          Me._Obs_ItensMnt_W = TearOff.Obs_ItensMnt
        End If
        Return Me._Obs_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property Anexos_ItensMnt() As AggregateParameter
      Get
        If Me._Anexos_ItensMnt_W Is Nothing Then
          Me._Anexos_ItensMnt_W = TearOff.Anexos_ItensMnt
        End If
        Return Me._Anexos_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property PorcServ_ItensMnt() As AggregateParameter
      Get
        If Me._PorcServ_ItensMnt_W Is Nothing Then
          Me._PorcServ_ItensMnt_W = TearOff.PorcServ_ItensMnt
        End If
        Return Me._PorcServ_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property NumProcPag_ItensMnt() As AggregateParameter
      Get
        If Me._NumProcPag_ItensMnt_W Is Nothing Then
          Me._NumProcPag_ItensMnt_W = TearOff.NumProcPag_ItensMnt
        End If
        Return Me._NumProcPag_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property Empresa_ItensMnt() As AggregateParameter
      Get
        If Me._Empresa_ItensMnt_W Is Nothing Then
          Me._Empresa_ItensMnt_W = TearOff.Empresa_ItensMnt
        End If
        Return Me._Empresa_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property Obra_ItensMnt() As AggregateParameter
      Get
        If Me._Obra_ItensMnt_W Is Nothing Then
          Me._Obra_ItensMnt_W = TearOff.Obra_ItensMnt
        End If
        Return Me._Obra_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property Insumo_ItensMnt() As AggregateParameter
      Get
        If Me._Insumo_ItensMnt_W Is Nothing Then
          Me._Insumo_ItensMnt_W = TearOff.Insumo_ItensMnt
        End If
        Return Me._Insumo_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property NumPedido_ItensMnt() As AggregateParameter
      Get
        If Me._NumPedido_ItensMnt_W Is Nothing Then
          Me._NumPedido_ItensMnt_W = TearOff.NumPedido_ItensMnt
        End If
        Return Me._NumPedido_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property ItemPed_ItensMnt() As AggregateParameter
      Get
        If Me._ItemPed_ItensMnt_W Is Nothing Then
          Me._ItemPed_ItensMnt_W = TearOff.ItemPed_ItensMnt
        End If
        Return Me._ItemPed_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property Cotar_ItensMnt() As AggregateParameter
      Get
        If Me._Cotar_ItensMnt_W Is Nothing Then
          Me._Cotar_ItensMnt_W = TearOff.Cotar_ItensMnt
        End If
        Return Me._Cotar_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property CodUn_ItensMnt() As AggregateParameter
      Get
        If Me._CodUn_ItensMnt_W Is Nothing Then
          Me._CodUn_ItensMnt_W = TearOff.CodUn_ItensMnt
        End If
        Return Me._CodUn_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property CodRevGer_ItensMnt() As AggregateParameter
      Get
        If Me._CodRevGer_ItensMnt_W Is Nothing Then
          Me._CodRevGer_ItensMnt_W = TearOff.CodRevGer_ItensMnt
        End If
        Return Me._CodRevGer_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property NumPatRevProg_ItensMnt() As AggregateParameter
      Get
        If Me._NumPatRevProg_ItensMnt_W Is Nothing Then
          Me._NumPatRevProg_ItensMnt_W = TearOff.NumPatRevProg_ItensMnt
        End If
        Return Me._NumPatRevProg_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property NumRevProg_ItensMnt() As AggregateParameter
      Get
        If Me._NumRevProg_ItensMnt_W Is Nothing Then
          Me._NumRevProg_ItensMnt_W = TearOff.NumRevProg_ItensMnt
        End If
        Return Me._NumRevProg_ItensMnt_W
      End Get
    End Property


    ''' <summary>
    ''' Clears the cached aggregates together with the query's list. Flushing only the query would
    ''' leave cached objects that are no longer registered, and later reads would hand them back
    ''' without adding them.
    ''' </summary>
    Public Sub AggregateClauseReset()

      ' With the caches set to Nothing, the next cached read goes through TearOff again and
      ' registers a new aggregate.
      Me._Num_ItensMnt_W = Nothing
      Me._NumMnt_ItensMnt_W = Nothing
      Me._NumPat_ItensMnt_W = Nothing
      Me._CodIns_ItensMnt_W = Nothing
      Me._Qtde_ItensMnt_W = Nothing
      Me._PrecoUnit_ItensMnt_W = Nothing
      Me._UsrAlt_ItensMnt_W = Nothing
      Me._DataAlt_ItensMnt_W = Nothing
      Me._Tipo_ItensMnt_W = Nothing
      Me._Obs_ItensMnt_W = Nothing
      Me._Anexos_ItensMnt_W = Nothing
      Me._PorcServ_ItensMnt_W = Nothing
      Me._NumProcPag_ItensMnt_W = Nothing
      Me._Empresa_ItensMnt_W = Nothing
      Me._Obra_ItensMnt_W = Nothing
      Me._Insumo_ItensMnt_W = Nothing
      Me._NumPedido_ItensMnt_W = Nothing
      Me._ItemPed_ItensMnt_W = Nothing
      Me._Cotar_ItensMnt_W = Nothing
      Me._CodUn_ItensMnt_W = Nothing
      Me._CodRevGer_ItensMnt_W = Nothing
      Me._NumPatRevProg_ItensMnt_W = Nothing
      Me._NumRevProg_ItensMnt_W = Nothing

      ' The flush follows the cache clearing in this one call, so no cached aggregate outlives its
      ' registration.
      Me._entity.Query.FlushAggregateParameters()

    End Sub

    Private _Num_ItensMnt_W As AggregateParameter = Nothing
    Private _NumMnt_ItensMnt_W As AggregateParameter = Nothing
    Private _NumPat_ItensMnt_W As AggregateParameter = Nothing
    Private _CodIns_ItensMnt_W As AggregateParameter = Nothing
    Private _Qtde_ItensMnt_W As AggregateParameter = Nothing
    Private _PrecoUnit_ItensMnt_W As AggregateParameter = Nothing
    Private _UsrAlt_ItensMnt_W As AggregateParameter = Nothing
    Private _DataAlt_ItensMnt_W As AggregateParameter = Nothing
    Private _Tipo_ItensMnt_W As AggregateParameter = Nothing
    Private _Obs_ItensMnt_W As AggregateParameter = Nothing
    Private _Anexos_ItensMnt_W As AggregateParameter = Nothing
    Private _PorcServ_ItensMnt_W As AggregateParameter = Nothing
    Private _NumProcPag_ItensMnt_W As AggregateParameter = Nothing
    Private _Empresa_ItensMnt_W As AggregateParameter = Nothing
    Private _Obra_ItensMnt_W As AggregateParameter = Nothing
    Private _Insumo_ItensMnt_W As AggregateParameter = Nothing
    Private _NumPedido_ItensMnt_W As AggregateParameter = Nothing
    Private _ItemPed_ItensMnt_W As AggregateParameter = Nothing
    Private _Cotar_ItensMnt_W As AggregateParameter = Nothing
    Private _CodUn_ItensMnt_W As AggregateParameter = Nothing
    Private _CodRevGer_ItensMnt_W As AggregateParameter = Nothing
    Private _NumPatRevProg_ItensMnt_W As AggregateParameter = Nothing
    Private _NumRevProg_ItensMnt_W As AggregateParameter = Nothing

    ''' <summary>
    ''' The owning entity passed to the constructor. TearOffAggregateParameter reaches it through
    ''' this clause.
    ''' </summary>
    Private _entity As BusinessEntity
  End Class
#End Region

  ''' <summary>
  ''' One Field slot per column, read by the typed and text properties through GetField.
  ''' </summary>
  Private Class MyFields
    ''' <summary>
    ''' Each auto-property starts as Nothing. They are read only as arguments to GetField in the
    ''' typed and s_ properties, and this class never assigns them itself.
    ''' </summary>
    Public Property Num_ItensMnt As Field
    Public Property NumMnt_ItensMnt As Field
    Public Property NumPat_ItensMnt As Field
    Public Property CodIns_ItensMnt As Field
    Public Property Qtde_ItensMnt As Field
    Public Property PrecoUnit_ItensMnt As Field
    Public Property UsrAlt_ItensMnt As Field
    Public Property DataAlt_ItensMnt As Field
    Public Property Tipo_ItensMnt As Field
    Public Property Obs_ItensMnt As Field
    Public Property Anexos_ItensMnt As Field
    Public Property PorcServ_ItensMnt As Field
    Public Property NumProcPag_ItensMnt As Field
    Public Property Empresa_ItensMnt As Field
    Public Property Obra_ItensMnt As Field
    Public Property Insumo_ItensMnt As Field
    Public Property NumPedido_ItensMnt As Field
    Public Property ItemPed_ItensMnt As Field
    Public Property Cotar_ItensMnt As Field
    Public Property CodUn_ItensMnt As Field
    Public Property CodRevGer_ItensMnt As Field
    Public Property NumPatRevProg_ItensMnt As Field
    Public Property NumRevProg_ItensMnt As Field
  End Class

#Region "WhereClause"
  ''' <summary>
  ''' Builds the entity's filter. The TearOff properties add a new condition on every read, while
  ''' the cached properties below add each column at most once until WhereClauseReset.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause
    ''' <summary>
    ''' Keeps the entity so that conditions can reach its Query and QuerySource.
    ''' </summary>
    Public Sub New(ByVal entity As BusinessEntity)
      Me._entity = entity
    End Sub

    Private _tearOff As TearOffWhereParameter
    Public ReadOnly Property TearOff As TearOffWhereParameter
      Get
        If _tearOff Is Nothing Then
          ' Created once per clause, and every TearOff condition goes through this one wrapper.
          _tearOff = New TearOffWhereParameter(Me)
        End If

        Return _tearOff
      End Get
    End Property

#Region "TearOff's"
    <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

      Public Sub New(ByVal clause As WhereClause)
        Me._clause = clause
      End Sub

      ''' <summary>
      ''' Each read creates a new condition with the equal operand and registers it on the query
      ''' under QuerySource. Reading it twice gives two conditions on the same column.
      ''' </summary>
      Public ReadOnly Property Num_ItensMnt() As WhereParameter
        Get
          ' The operand is fixed to equal when a condition is created here.
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ItensMnt, Parameters.Num_ItensMnt, WhereParameter.Operand.equal)
          ' Registered under the entity's QuerySource, which is ItensManut unless a derived class
          ' changes it; this is the same name the load methods use.
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumMnt_ItensMnt() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMnt_ItensMnt, Parameters.NumMnt_ItensMnt, WhereParameter.Operand.equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumPat_ItensMnt() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPat_ItensMnt, Parameters.NumPat_ItensMnt, WhereParameter.Operand.equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property CodIns_ItensMnt() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_ItensMnt, Parameters.CodIns_ItensMnt, WhereParameter.Operand.equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Qtde_ItensMnt() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_ItensMnt, Parameters.Qtde_ItensMnt, WhereParameter.Operand.equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property PrecoUnit_ItensMnt() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoUnit_ItensMnt, Parameters.PrecoUnit_ItensMnt, WhereParameter.Operand.equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property UsrAlt_ItensMnt() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_ItensMnt, Parameters.UsrAlt_ItensMnt, WhereParameter.Operand.equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property DataAlt_ItensMnt() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_ItensMnt, Parameters.DataAlt_ItensMnt, WhereParameter.Operand.equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Tipo_ItensMnt() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_ItensMnt, Parameters.Tipo_ItensMnt, WhereParameter.Operand.equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Obs_ItensMnt() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_ItensMnt, Parameters.Obs_ItensMnt, WhereParameter.Operand.equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Anexos_ItensMnt() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_ItensMnt, Parameters.Anexos_ItensMnt, WhereParameter.Operand.equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property PorcServ_ItensMnt() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcServ_ItensMnt, Parameters.PorcServ_ItensMnt, WhereParameter.Operand.equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumProcPag_ItensMnt() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProcPag_ItensMnt, Parameters.NumProcPag_ItensMnt, WhereParameter.Operand.equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Empresa_ItensMnt() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ItensMnt, Parameters.Empresa_ItensMnt, WhereParameter.Operand.equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Obra_ItensMnt() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ItensMnt, Parameters.Obra_ItensMnt, WhereParameter.Operand.equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Insumo_ItensMnt() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Insumo_ItensMnt, Parameters.Insumo_ItensMnt, WhereParameter.Operand.equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumPedido_ItensMnt() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPedido_ItensMnt, Parameters.NumPedido_ItensMnt, WhereParameter.Operand.equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property ItemPed_ItensMnt() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemPed_ItensMnt, Parameters.ItemPed_ItensMnt, WhereParameter.Operand.equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Cotar_ItensMnt() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Cotar_ItensMnt, Parameters.Cotar_ItensMnt, WhereParameter.Operand.equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property CodUn_ItensMnt() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.CodUn_ItensMnt, Parameters.CodUn_ItensMnt, WhereParameter.Operand.equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property CodRevGer_ItensMnt() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.CodRevGer_ItensMnt, Parameters.CodRevGer_ItensMnt, WhereParameter.Operand.equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumPatRevProg_ItensMnt() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPatRevProg_ItensMnt, Parameters.NumPatRevProg_ItensMnt, WhereParameter.Operand.equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumRevProg_ItensMnt() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRevProg_ItensMnt, Parameters.NumRevProg_ItensMnt, WhereParameter.Operand.equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Private _clause As WhereClause
    End Class
#End Region

    ''' <summary>
    ''' The first read registers a condition through TearOff. Later reads return that same object,
    ''' so setting its value again does not add a duplicate condition.
    ''' </summary>
    Public ReadOnly Property Num_ItensMnt() As WhereParameter
      Get
        If Me._Num_ItensMnt_W Is Nothing Then
          Me._Num_ItensMnt_W = TearOff.Num_ItensMnt
        End If
        Return Me._Num_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property NumMnt_ItensMnt() As WhereParameter
      Get
        If Me._NumMnt_ItensMnt_W Is Nothing Then
          Me._NumMnt_ItensMnt_W = TearOff.NumMnt_ItensMnt
        End If
        Return Me._NumMnt_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property NumPat_ItensMnt() As WhereParameter
      Get
        If Me._NumPat_ItensMnt_W Is Nothing Then
          Me._NumPat_ItensMnt_W = TearOff.NumPat_ItensMnt
        End If
        Return Me._NumPat_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property CodIns_ItensMnt() As WhereParameter
      Get
        If Me._CodIns_ItensMnt_W Is Nothing Then
          Me._CodIns_ItensMnt_W = TearOff.CodIns_ItensMnt
        End If
        Return Me._CodIns_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property Qtde_ItensMnt() As WhereParameter
      Get
        If Me._Qtde_ItensMnt_W Is Nothing Then
          ' For example, reading Where.Qtde_ItensMnt twice registers one condition, while reading
          ' Where.TearOff.Qtde_ItensMnt twice registers two conditions on Qtde_ItensMnt.
          Me._Qtde_ItensMnt_W = TearOff.Qtde_ItensMnt
        End If
        Return Me._Qtde_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property PrecoUnit_ItensMnt() As WhereParameter
      Get
        If Me._PrecoUnit_ItensMnt_W Is Nothing Then
          Me._PrecoUnit_ItensMnt_W = TearOff.PrecoUnit_ItensMnt
        End If
        Return Me._PrecoUnit_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property UsrAlt_ItensMnt() As WhereParameter
      Get
        If Me._UsrAlt_ItensMnt_W Is Nothing Then
          Me._UsrAlt_ItensMnt_W = TearOff.UsrAlt_ItensMnt
        End If
        Return Me._UsrAlt_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property DataAlt_ItensMnt() As WhereParameter
      Get
        If Me._DataAlt_ItensMnt_W Is Nothing Then
          Me._DataAlt_ItensMnt_W = TearOff.DataAlt_ItensMnt
        End If
        Return Me._DataAlt_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property Tipo_ItensMnt() As WhereParameter
      Get
        If Me._Tipo_ItensMnt_W Is Nothing Then
          Me._Tipo_ItensMnt_W = TearOff.Tipo_ItensMnt
        End If
        Return Me._Tipo_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property Obs_ItensMnt() As WhereParameter
      Get
        If Me._Obs_ItensMnt_W Is Nothing Then
          Me._Obs_ItensMnt_W = TearOff.Obs_ItensMnt
        End If
        Return Me._Obs_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property Anexos_ItensMnt() As WhereParameter
      Get
        If Me._Anexos_ItensMnt_W Is Nothing Then
          Me._Anexos_ItensMnt_W = TearOff.Anexos_ItensMnt
        End If
        Return Me._Anexos_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property PorcServ_ItensMnt() As WhereParameter
      Get
        If Me._PorcServ_ItensMnt_W Is Nothing Then
          Me._PorcServ_ItensMnt_W = TearOff.PorcServ_ItensMnt
        End If
        Return Me._PorcServ_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property NumProcPag_ItensMnt() As WhereParameter
      Get
        If Me._NumProcPag_ItensMnt_W Is Nothing Then
          Me._NumProcPag_ItensMnt_W = TearOff.NumProcPag_ItensMnt
        End If
        Return Me._NumProcPag_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property Empresa_ItensMnt() As WhereParameter
      Get
        If Me._Empresa_ItensMnt_W Is Nothing Then
          Me._Empresa_ItensMnt_W = TearOff.Empresa_ItensMnt
        End If
        Return Me._Empresa_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property Obra_ItensMnt() As WhereParameter
      Get
        If Me._Obra_ItensMnt_W Is Nothing Then
          Me._Obra_ItensMnt_W = TearOff.Obra_ItensMnt
        End If
        Return Me._Obra_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property Insumo_ItensMnt() As WhereParameter
      Get
        If Me._Insumo_ItensMnt_W Is Nothing Then
          Me._Insumo_ItensMnt_W = TearOff.Insumo_ItensMnt
        End If
        Return Me._Insumo_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property NumPedido_ItensMnt() As WhereParameter
      Get
        If Me._NumPedido_ItensMnt_W Is Nothing Then
          Me._NumPedido_ItensMnt_W = TearOff.NumPedido_ItensMnt
        End If
        Return Me._NumPedido_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property ItemPed_ItensMnt() As WhereParameter
      Get
        If Me._ItemPed_ItensMnt_W Is Nothing Then
          Me._ItemPed_ItensMnt_W = TearOff.ItemPed_ItensMnt
        End If
        Return Me._ItemPed_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property Cotar_ItensMnt() As WhereParameter
      Get
        If Me._Cotar_ItensMnt_W Is Nothing Then
          Me._Cotar_ItensMnt_W = TearOff.Cotar_ItensMnt
        End If
        Return Me._Cotar_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property CodUn_ItensMnt() As WhereParameter
      Get
        If Me._CodUn_ItensMnt_W Is Nothing Then
          Me._CodUn_ItensMnt_W = TearOff.CodUn_ItensMnt
        End If
        Return Me._CodUn_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property CodRevGer_ItensMnt() As WhereParameter
      Get
        If Me._CodRevGer_ItensMnt_W Is Nothing Then
          Me._CodRevGer_ItensMnt_W = TearOff.CodRevGer_ItensMnt
        End If
        Return Me._CodRevGer_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property NumPatRevProg_ItensMnt() As WhereParameter
      Get
        If Me._NumPatRevProg_ItensMnt_W Is Nothing Then
          Me._NumPatRevProg_ItensMnt_W = TearOff.NumPatRevProg_ItensMnt
        End If
        Return Me._NumPatRevProg_ItensMnt_W
      End Get
    End Property

    Public ReadOnly Property NumRevProg_ItensMnt() As WhereParameter
      Get
        If Me._NumRevProg_ItensMnt_W Is Nothing Then
          Me._NumRevProg_ItensMnt_W = TearOff.NumRevProg_ItensMnt
        End If
        Return Me._NumRevProg_ItensMnt_W
      End Get
    End Property


    ''' <summary>
    ''' Clears both the cached conditions and the query's list. Flushing the query alone would leave
    ''' cached conditions that are no longer registered, and later reads would return them without
    ''' adding them back.
    ''' </summary>
    Public Sub WhereClauseReset()

      ' Clearing each cache sends the next cached read back through TearOff, which creates and
      ' registers a new condition.
      Me._Num_ItensMnt_W = Nothing
      Me._NumMnt_ItensMnt_W = Nothing
      Me._NumPat_ItensMnt_W = Nothing
      Me._CodIns_ItensMnt_W = Nothing
      Me._Qtde_ItensMnt_W = Nothing
      Me._PrecoUnit_ItensMnt_W = Nothing
      Me._UsrAlt_ItensMnt_W = Nothing
      Me._DataAlt_ItensMnt_W = Nothing
      Me._Tipo_ItensMnt_W = Nothing
      Me._Obs_ItensMnt_W = Nothing
      Me._Anexos_ItensMnt_W = Nothing
      Me._PorcServ_ItensMnt_W = Nothing
      Me._NumProcPag_ItensMnt_W = Nothing
      Me._Empresa_ItensMnt_W = Nothing
      Me._Obra_ItensMnt_W = Nothing
      Me._Insumo_ItensMnt_W = Nothing
      Me._NumPedido_ItensMnt_W = Nothing
      Me._ItemPed_ItensMnt_W = Nothing
      Me._Cotar_ItensMnt_W = Nothing
      Me._CodUn_ItensMnt_W = Nothing
      Me._CodRevGer_ItensMnt_W = Nothing
      Me._NumPatRevProg_ItensMnt_W = Nothing
      Me._NumRevProg_ItensMnt_W = Nothing

      Me._entity.Query.FlushWhereParameters()

    End Sub

    Private _Num_ItensMnt_W As WhereParameter = Nothing
    Private _NumMnt_ItensMnt_W As WhereParameter = Nothing
    Private _NumPat_ItensMnt_W As WhereParameter = Nothing
    Private _CodIns_ItensMnt_W As WhereParameter = Nothing
    Private _Qtde_ItensMnt_W As WhereParameter = Nothing
    Private _PrecoUnit_ItensMnt_W As WhereParameter = Nothing
    Private _UsrAlt_ItensMnt_W As WhereParameter = Nothing
    Private _DataAlt_ItensMnt_W As WhereParameter = Nothing
    Private _Tipo_ItensMnt_W As WhereParameter = Nothing
    Private _Obs_ItensMnt_W As WhereParameter = Nothing
    Private _Anexos_ItensMnt_W As WhereParameter = Nothing
    Private _PorcServ_ItensMnt_W As WhereParameter = Nothing
    Private _NumProcPag_ItensMnt_W As WhereParameter = Nothing
    Private _Empresa_ItensMnt_W As WhereParameter = Nothing
    Private _Obra_ItensMnt_W As WhereParameter = Nothing
    Private _Insumo_ItensMnt_W As WhereParameter = Nothing
    Private _NumPedido_ItensMnt_W As WhereParameter = Nothing
    Private _ItemPed_ItensMnt_W As WhereParameter = Nothing
    Private _Cotar_ItensMnt_W As WhereParameter = Nothing
    Private _CodUn_ItensMnt_W As WhereParameter = Nothing
    Private _CodRevGer_ItensMnt_W As WhereParameter = Nothing
    Private _NumPatRevProg_ItensMnt_W As WhereParameter = Nothing
    Private _NumRevProg_ItensMnt_W As WhereParameter = Nothing

    ''' <summary>
    ''' The owning entity. TearOffWhereParameter reaches its Query and QuerySource through this
    ''' field.
    ''' </summary>
    Private _entity As BusinessEntity
  End Class
#End Region

End Class
