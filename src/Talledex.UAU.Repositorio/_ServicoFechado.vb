''' <summary>
''' Maps rows of the ServicoFechado table onto an entity built on SqlClientEntity and exposes each
''' column two ways: as a typed property, and as an s_ string property that turns the empty string
''' into a database null. Loading runs text commands through LoadFromSql. GetInsertCommand and
''' GetUpdateCommand take their parameters from CreateParameters in a fixed order; GetDeleteCommand
''' binds only the key, and the base class runs all three. The info-object methods (AddNew, Insert,
''' Alter, Delete, GetInfoData) check required fields, copy values between a ServicoFechadoInfo and
''' the current row, and also remove a deleted row from the loaded rows. Where, Aggregate and Joins
''' hand out builders created on first use that register conditions on the base Query object, so
''' reading their properties changes the next dynamic query.
''' </summary>
Public MustInherit Class _ServicoFechado
Inherits Talledex.UAU.DAL.SqlClientEntity
  ''' <summary>
  ''' QuerySource is the table name used by every statement in this class and by each where
  ''' parameter registration, so it has to be set here before any load or command is built.
  ''' </summary>
  Public Sub New() 
    Me.QuerySource = "ServicoFechado"
  End Sub

  ''' <summary>
  ''' Adds a blank row through the base class only; the overload that takes a ServicoFechadoInfo,
  ''' further down, decides whether to add a row or reuse the current one.
  ''' </summary>
  Public Overrides Sub AddNew()
    MyBase.AddNew()
  End Sub

  ''' <summary>
  ''' Reads every row and column of the table; parametros stays Nothing because the statement has no
  ''' placeholders to bind. Unlike the other statements here, the table name is not wrapped in
  ''' brackets.
  ''' </summary>
  Public Function LoadAll() As Boolean

    Dim parametros As  System.Collections.Specialized.ListDictionary = Nothing
    

    ' The result is the Boolean LoadFromSql returns, passed through unchanged.
    Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)

  End Function

  ''' <summary>
  ''' Builds one statement from three parts: the text CriaDeclaracaoParametros makes from the
  ''' parameter list, "SELECT * FROM [ServicoFechado] WHERE ", and the key clause from
  ''' GetWherePrimaryKey. The same ListDictionary goes to LoadFromSql for binding, and the Boolean
  ''' it returns is the result.
  ''' </summary>
  Public Overridable Function LoadByPrimaryKey(ByVal Num_sf As Integer) As Boolean

    Dim parametros As  System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
    Dim clausulaWhere As String = ""

    ' The dictionary key is the shared Num_sf definition and the value is the caller's number, so
    ' only one entry ever exists here.
    parametros.Add(_ServicoFechado.Parameters.Num_sf, Num_sf)

    Dim sqlBuilder As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)
    ' clausulaWhere is still empty at this point, so this line adds only the SELECT and the WHERE
    ' keyword; the key condition is joined on in the LoadFromSql call below.
    sqlBuilder &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + clausulaWhere
	
	' GetWherePrimaryKey comes from the base class; the text it returns is what follows WHERE in
	' the statement.
	clausulaWhere &= Me.GetWherePrimaryKey()

    Return MyBase.LoadFromSql(sqlBuilder + clausulaWhere, parametros, UAUADODB.CommandTypeEnum.adCmdText)

  End Function

  ''' <summary>
  ''' Holds the column-name object that ColumnNamesCOM creates on first call.
  ''' </summary>
  Private _columnNamesCOM As ServicoFechadoColumnNames

  ''' <summary>
  ''' Created on first call and then reused for the life of this entity, so every caller of this
  ''' entity gets the same ServicoFechadoColumnNames object.
  ''' </summary>
  Public Function ColumnNamesCOM() As ServicoFechadoColumnNames
    If _columnNamesCOM Is Nothing Then
      _columnNamesCOM = New ServicoFechadoColumnNames()
    End If
    Return _columnNamesCOM
  End Function

  ''' <summary>
  ''' Each typed property passes GetField both the MyFields slot for its column and the column name,
  ''' and the Get or Set helper of the matching type then reads or writes the current row. The .NET
  ''' type here must stay in line with the Parameters definition for the same column, which is Int
  ''' for this Integer.
  ''' </summary>
  Public Overridable Property Num_sf() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(fields.Num_sf, "Num_sf"))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(fields.Num_sf, "Num_sf"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Short pairs with the SmallInt parameter definition for this column.
  ''' </summary>
  Public Overridable Property Empresa_sf() As Short
    Get
      Return MyBase.GetShort(MyBase.GetField(fields.Empresa_sf, "Empresa_sf"))
    End Get
    Set(ByVal Value As Short)
      MyBase.SetShort(MyBase.GetField(fields.Empresa_sf, "Empresa_sf"), Value)
    End Set
  End Property

  ''' <summary>
  ''' String column whose parameter definition allows 5 characters.
  ''' </summary>
  Public Overridable Property Obra_sf() As String
    Get
      Return MyBase.GetString(MyBase.GetField(fields.Obra_sf, "Obra_sf"))
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(fields.Obra_sf, "Obra_sf"), Value)
    End Set
  End Property

  ''' <summary>
  ''' DateTime column read and written through the base DateTime helpers; ValidaDadosNotNull treats
  ''' it as required.
  ''' </summary>
  Public Overridable Property MesVo_sf() As DateTime
    Get
      Return MyBase.GetDateTime(MyBase.GetField(fields.MesVo_sf, "MesVo_sf"))
    End Get
    Set(ByVal Value As DateTime)
      MyBase.SetDateTime(MyBase.GetField(fields.MesVo_sf, "MesVo_sf"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Second DateTime column, handled like MesVo_sf and also required by ValidaDadosNotNull.
  ''' </summary>
  Public Overridable Property MesPl_sf() As DateTime
    Get
      Return MyBase.GetDateTime(MyBase.GetField(fields.MesPl_sf, "MesPl_sf"))
    End Get
    Set(ByVal Value As DateTime)
      MyBase.SetDateTime(MyBase.GetField(fields.MesPl_sf, "MesPl_sf"), Value)
    End Set
  End Property

  ''' <summary>
  ''' String column whose parameter definition allows 50 characters; ValidaDadosNotNull requires it.
  ''' </summary>
  Public Overridable Property Item_sf() As String
    Get
      Return MyBase.GetString(MyBase.GetField(fields.Item_sf, "Item_sf"))
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(fields.Item_sf, "Item_sf"), Value)
    End Set
  End Property

  ''' <summary>
  ''' String column with a 10-character parameter definition; required by ValidaDadosNotNull.
  ''' </summary>
  Public Overridable Property Comp_sf() As String
    Get
      Return MyBase.GetString(MyBase.GetField(fields.Comp_sf, "Comp_sf"))
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(fields.Comp_sf, "Comp_sf"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Integer column paired with an Int parameter; it is not among the fields ValidaDadosNotNull
  ''' checks.
  ''' </summary>
  Public Overridable Property Prod_sf() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(fields.Prod_sf, "Prod_sf"))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(fields.Prod_sf, "Prod_sf"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Integer column, also an Int parameter, copied straight across by AddNew and GetInfoData.
  ''' </summary>
  Public Overridable Property Contrato_sf() As Integer
    Get
      Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_sf, "Contrato_sf"))
    End Get
    Set(ByVal Value As Integer)
      MyBase.SetInteger(MyBase.GetField(fields.Contrato_sf, "Contrato_sf"), Value)
    End Set
  End Property

  ''' <summary>
  ''' String column with a 20-character parameter; AddNew and GetInfoData carry its null state
  ''' across instead of its value.
  ''' </summary>
  Public Overridable Property Sequencia_sf() As String
    Get
      Return MyBase.GetString(MyBase.GetField(fields.Sequencia_sf, "Sequencia_sf"))
    End Get
    Set(ByVal Value As String)
      MyBase.SetString(MyBase.GetField(fields.Sequencia_sf, "Sequencia_sf"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Byte pairs with the TinyInt parameter definition; like Sequencia_sf, its null state is carried
  ''' across by AddNew and GetInfoData.
  ''' </summary>
  Public Overridable Property Tipo_sf() As Byte
    Get
      Return MyBase.GetByte(MyBase.GetField(fields.Tipo_sf, "Tipo_sf"))
    End Get
    Set(ByVal Value As Byte)
      MyBase.SetByte(MyBase.GetField(fields.Tipo_sf, "Tipo_sf"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Double column whose parameter definition is the only one built from the ADO adDouble type
  ''' rather than an SqlDbType.
  ''' </summary>
  Public Overridable Property Qtde_sf() As Double
    Get
      Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_sf, "Qtde_sf"))
    End Get
    Set(ByVal Value As Double)
      MyBase.SetDouble(MyBase.GetField(fields.Qtde_sf, "Qtde_sf"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Reading gives the empty string when the column is null, otherwise the number as text from
  ''' GetIntegerAsString. Writing the empty string sets the column null without any conversion. Any
  ''' other text goes through SetIntegerAsString and then the typed Num_sf setter, so "42" stores 42
  ''' while "" leaves the column null.
  ''' </summary>
  Public Overridable Property s_Num_sf() As String
    Get
      If Me.IsColumnNull("Num_sf") Then
        Return String.Empty
      Else
        Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_sf, "Num_sf"))
      End If
    End Get
    Set(ByVal Value As String)
      ' In Visual Basic, comparing a string with String.Empty by = is also true for Nothing, so
      ' assigning Nothing nulls the column as well; text of only spaces is not empty and goes to
      ' the conversion.
      If String.Empty = Value Then
        Me.SetColumnNull("Num_sf")
      Else
        Me.Num_sf = MyBase.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Same empty-string-to-null pattern as s_Num_sf, converting through the Short helpers.
  ''' </summary>
  Public Overridable Property s_Empresa_sf() As String
    Get
      If Me.IsColumnNull("Empresa_sf") Then
        Return String.Empty
      Else
        Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_sf, "Empresa_sf"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("Empresa_sf")
      Else
        Me.Empresa_sf = MyBase.SetShortAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' For this string column the conversion helpers only pass text through; the empty string still
  ''' becomes a null column rather than an empty value.
  ''' </summary>
  Public Overridable Property s_Obra_sf() As String
    Get
      If Me.IsColumnNull("Obra_sf") Then
        Return String.Empty
      Else
        Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_sf, "Obra_sf"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("Obra_sf")
      Else
        Me.Obra_sf = MyBase.SetStringAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' A null date reads as the empty string; other text is turned into a DateTime by
  ''' SetDateTimeAsString before the typed setter stores it.
  ''' </summary>
  Public Overridable Property s_MesVo_sf() As String
    Get
      If Me.IsColumnNull("MesVo_sf") Then
        Return String.Empty
      Else
        Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.MesVo_sf, "MesVo_sf"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("MesVo_sf")
      Else
        Me.MesVo_sf = MyBase.SetDateTimeAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Same date handling as s_MesVo_sf, for the second date column.
  ''' </summary>
  Public Overridable Property s_MesPl_sf() As String
    Get
      If Me.IsColumnNull("MesPl_sf") Then
        Return String.Empty
      Else
        Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.MesPl_sf, "MesPl_sf"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("MesPl_sf")
      Else
        Me.MesPl_sf = MyBase.SetDateTimeAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Empty text nulls the column, so this property can't store an empty string in Item_sf.
  ''' </summary>
  Public Overridable Property s_Item_sf() As String
    Get
      If Me.IsColumnNull("Item_sf") Then
        Return String.Empty
      Else
        Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_sf, "Item_sf"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("Item_sf")
      Else
        Me.Item_sf = MyBase.SetStringAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' As with the other string columns, "" sets the column null instead of storing an empty value.
  ''' </summary>
  Public Overridable Property s_Comp_sf() As String
    Get
      If Me.IsColumnNull("Comp_sf") Then
        Return String.Empty
      Else
        Return MyBase.GetStringAsString(MyBase.GetField(fields.Comp_sf, "Comp_sf"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("Comp_sf")
      Else
        Me.Comp_sf = MyBase.SetStringAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Integer handled through the Integer string helpers; for example "7" stores 7.
  ''' </summary>
  Public Overridable Property s_Prod_sf() As String
    Get
      If Me.IsColumnNull("Prod_sf") Then
        Return String.Empty
      Else
        Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Prod_sf, "Prod_sf"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("Prod_sf")
      Else
        Me.Prod_sf = MyBase.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Same Integer pattern as s_Prod_sf, for Contrato_sf.
  ''' </summary>
  Public Overridable Property s_Contrato_sf() As String
    Get
      If Me.IsColumnNull("Contrato_sf") Then
        Return String.Empty
      Else
        Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_sf, "Contrato_sf"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("Contrato_sf")
      Else
        Me.Contrato_sf = MyBase.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Reading returns "" for a null Sequencia_sf, the same state AddNew and GetInfoData check with
  ''' IsColumnNull.
  ''' </summary>
  Public Overridable Property s_Sequencia_sf() As String
    Get
      If Me.IsColumnNull("Sequencia_sf") Then
        Return String.Empty
      Else
        Return MyBase.GetStringAsString(MyBase.GetField(fields.Sequencia_sf, "Sequencia_sf"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("Sequencia_sf")
      Else
        Me.Sequencia_sf = MyBase.SetStringAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Byte conversion through SetByteAsString; a null column reads back as "".
  ''' </summary>
  Public Overridable Property s_Tipo_sf() As String
    Get
      If Me.IsColumnNull("Tipo_sf") Then
        Return String.Empty
      Else
        Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_sf, "Tipo_sf"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("Tipo_sf")
      Else
        Me.Tipo_sf = MyBase.SetByteAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Double conversion through SetDoubleAsString; text is parsed only when it is not empty.
  ''' </summary>
  Public Overridable Property s_Qtde_sf() As String
    Get
      If Me.IsColumnNull("Qtde_sf") Then
        Return String.Empty
      Else
        Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_sf, "Qtde_sf"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("Qtde_sf")
      Else
        Me.Qtde_sf = MyBase.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Shared parameter definitions, one per column, used by LoadByPrimaryKey, the three command
  ''' builders and every where, aggregate and join condition, so a change of type or size here
  ''' reaches all of them. Each property access calls CriaADODBAParameter again rather than
  ''' returning a stored object.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class Parameters

    Public Shared ReadOnly Property Num_sf() As UAUADODB.Parameter
      Get
        ' Numeric and date definitions pass size 0; only the VarChar columns carry a length.
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_sf", System.Data.SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property Empresa_sf() As UAUADODB.Parameter
      Get
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_sf", System.Data.SqlDbType.SmallInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property Obra_sf() As UAUADODB.Parameter
      Get
        ' Obra_sf values are bound with a length of 5.
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_sf", System.Data.SqlDbType.VarChar, 5)
      End Get
    End Property

    Public Shared ReadOnly Property MesVo_sf() As UAUADODB.Parameter
      Get
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@MesVo_sf", System.Data.SqlDbType.DateTime, 0)
      End Get
    End Property

    Public Shared ReadOnly Property MesPl_sf() As UAUADODB.Parameter
      Get
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@MesPl_sf", System.Data.SqlDbType.DateTime, 0)
      End Get
    End Property

    Public Shared ReadOnly Property Item_sf() As UAUADODB.Parameter
      Get
        ' Item_sf is bound with a length of 50.
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Item_sf", System.Data.SqlDbType.VarChar, 50)
      End Get
    End Property

    Public Shared ReadOnly Property Comp_sf() As UAUADODB.Parameter
      Get
        ' Comp_sf is bound with a length of 10.
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Comp_sf", System.Data.SqlDbType.VarChar, 10)
      End Get
    End Property

    Public Shared ReadOnly Property Prod_sf() As UAUADODB.Parameter
      Get
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Prod_sf", System.Data.SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property Contrato_sf() As UAUADODB.Parameter
      Get
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Contrato_sf", System.Data.SqlDbType.Int, 0)
      End Get
    End Property

    Public Shared ReadOnly Property Sequencia_sf() As UAUADODB.Parameter
      Get
        ' Sequencia_sf is bound with a length of 20.
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Sequencia_sf", System.Data.SqlDbType.VarChar, 20)
      End Get
    End Property

    Public Shared ReadOnly Property Tipo_sf() As UAUADODB.Parameter
      Get
        ' TinyInt pairs with the Byte property Tipo_sf.
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_sf", System.Data.SqlDbType.TinyInt, 0)
      End Get
    End Property

    Public Shared ReadOnly Property Qtde_sf() As UAUADODB.Parameter
      Get
        ' Qtde_sf alone uses the ADO DataTypeEnum adDouble and passes two numbers, 18 and 6,
        ' through a different CriaADODBAParameter overload.
        Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Qtde_sf", UAUADODB.DataTypeEnum.adDouble, 18, 6)
      End Get
    End Property

  End Class

  ''' <summary>
  ''' COM-visible counterpart of ColumnNames, returning each column name from a read-only property;
  ''' both lists must name the same twelve columns as the typed properties.
  ''' </summary>
  <ComClass()> _
  Public Class ServicoFechadoColumnNames

    Public ReadOnly Property Num_sf() As String
      Get
        Return "Num_sf"
      End Get
    End Property

    Public ReadOnly Property Empresa_sf() As String
      Get
        Return "Empresa_sf"
      End Get
    End Property

    Public ReadOnly Property Obra_sf() As String
      Get
        Return "Obra_sf"
      End Get
    End Property

    Public ReadOnly Property MesVo_sf() As String
      Get
        Return "MesVo_sf"
      End Get
    End Property

    Public ReadOnly Property MesPl_sf() As String
      Get
        Return "MesPl_sf"
      End Get
    End Property

    Public ReadOnly Property Item_sf() As String
      Get
        Return "Item_sf"
      End Get
    End Property

    Public ReadOnly Property Comp_sf() As String
      Get
        Return "Comp_sf"
      End Get
    End Property

    Public ReadOnly Property Prod_sf() As String
      Get
        Return "Prod_sf"
      End Get
    End Property

    Public ReadOnly Property Contrato_sf() As String
      Get
        Return "Contrato_sf"
      End Get
    End Property

    Public ReadOnly Property Sequencia_sf() As String
      Get
        Return "Sequencia_sf"
      End Get
    End Property

    Public ReadOnly Property Tipo_sf() As String
      Get
        Return "Tipo_sf"
      End Get
    End Property

    Public ReadOnly Property Qtde_sf() As String
      Get
        Return "Qtde_sf"
      End Get
    End Property

  End Class

  ''' <summary>
  ''' Compile-time constants whose values are the strings the typed and s_ properties pass to
  ''' GetField, IsColumnNull and SetColumnNull; renaming one here alone would not change those
  ''' calls.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class ColumnNames
    Public Const Num_sf As String = "Num_sf"
    Public Const Empresa_sf As String = "Empresa_sf"
    Public Const Obra_sf As String = "Obra_sf"
    Public Const MesVo_sf As String = "MesVo_sf"
    Public Const MesPl_sf As String = "MesPl_sf"
    Public Const Item_sf As String = "Item_sf"
    Public Const Comp_sf As String = "Comp_sf"
    Public Const Prod_sf As String = "Prod_sf"
    Public Const Contrato_sf As String = "Contrato_sf"
    Public Const Sequencia_sf As String = "Sequencia_sf"
    Public Const Tipo_sf As String = "Tipo_sf"
    Public Const Qtde_sf As String = "Qtde_sf"
  End Class

  ''' <summary>
  ''' Holds one UAUADODB.Field slot per column, twelve in all to match Parameters; every typed
  ''' property hands its slot, with the column name, to GetField.
  ''' </summary>
  Private Class MyFields
        Public Property Num_sf() As UAUADODB.Field
            Get
                Return _Num_sf
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Num_sf = value
            End Set
        End Property

        Public Property Empresa_sf() As UAUADODB.Field
            Get
                Return _Empresa_sf
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Empresa_sf = value
            End Set
        End Property

        Public Property Obra_sf() As UAUADODB.Field
            Get
                Return _Obra_sf
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Obra_sf = value
            End Set
        End Property

        Public Property MesVo_sf() As UAUADODB.Field
            Get
                Return _MesVo_sf
            End Get
            Set(ByVal value As UAUADODB.Field)
                _MesVo_sf = value
            End Set
        End Property

        Public Property MesPl_sf() As UAUADODB.Field
            Get
                Return _MesPl_sf
            End Get
            Set(ByVal value As UAUADODB.Field)
                _MesPl_sf = value
            End Set
        End Property

        Public Property Item_sf() As UAUADODB.Field
            Get
                Return _Item_sf
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Item_sf = value
            End Set
        End Property

        Public Property Comp_sf() As UAUADODB.Field
            Get
                Return _Comp_sf
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Comp_sf = value
            End Set
        End Property

        Public Property Prod_sf() As UAUADODB.Field
            Get
                Return _Prod_sf
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Prod_sf = value
            End Set
        End Property

        Public Property Contrato_sf() As UAUADODB.Field
            Get
                Return _Contrato_sf
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Contrato_sf = value
            End Set
        End Property

        Public Property Sequencia_sf() As UAUADODB.Field
            Get
                Return _Sequencia_sf
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Sequencia_sf = value
            End Set
        End Property

        Public Property Tipo_sf() As UAUADODB.Field
            Get
                Return _Tipo_sf
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Tipo_sf = value
            End Set
        End Property

        Public Property Qtde_sf() As UAUADODB.Field
            Get
                Return _Qtde_sf
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Qtde_sf = value
            End Set
        End Property

    ''' <summary>
    ''' Backing stores for the properties above; each starts as Nothing.
    ''' </summary>
    Private _Num_sf As UAUADODB.Field
        Private _Empresa_sf As UAUADODB.Field
        Private _Obra_sf As UAUADODB.Field
        Private _MesVo_sf As UAUADODB.Field
        Private _MesPl_sf As UAUADODB.Field
        Private _Item_sf As UAUADODB.Field
        Private _Comp_sf As UAUADODB.Field
        Private _Prod_sf As UAUADODB.Field
        Private _Contrato_sf As UAUADODB.Field
        Private _Sequencia_sf As UAUADODB.Field
        Private _Tipo_sf As UAUADODB.Field
        Private _Qtde_sf As UAUADODB.Field
    End Class

  ''' <summary>
  ''' One MyFields per entity instance, so the field slots are not shared between entities.
  ''' </summary>
  Private fields As New MyFields()


  ''' <summary>
  ''' Stays Nothing until Where is first read.
  ''' </summary>
  Private _whereClause As WhereClause = Nothing
  ''' <summary>
  ''' Created on first use and bound to this entity, so each condition it adds lands in this
  ''' entity's Query; filters carry over from one query to the next until WhereClauseReset is
  ''' called.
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
  ''' Stays Nothing until Aggregate is first read.
  ''' </summary>
  Private _aggregateClause As AggregateClause = Nothing
  ''' <summary>
  ''' Same first-use creation as Where, for aggregate parameters registered on this entity's Query.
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
  ''' Builds an INSERT of the eleven non-key columns followed by a SELECT that hands the new
  ''' identity value back through the Num_sf output parameter. It uses positional "?" placeholders,
  ''' so the parameter order from CreateParameters decides which value goes to which column.
  ''' </summary>
  Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
    Dim fieldsStr As New System.Text.StringBuilder()
    Dim valuesStr As New System.Text.StringBuilder()

    cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

    ' All twelve parameters are appended here, Num_sf included, because the key is still needed as
    ' the output target.
    Me.CreateParameters(cmd)

    ' For the eleven non-key parameters this builds "[Empresa_sf],[Obra_sf],...,[Qtde_sf]," and a
    ' matching "?,?,...,?," with one placeholder each, so the n-th column lines up with the n-th
    ' appended parameter.
    For Each param As UAUADODB.Parameter In cmd.Parameters
      ' The key is skipped by name because it is the identity column and the database assigns it.
      If param.Name <> _ServicoFechado.Parameters.Num_sf.Name Then
        fieldsStr.Append("[")
        fieldsStr.Append(param.Name.Replace("@", ""))
        fieldsStr.Append("],")
        valuesStr.Append("?,")
      End If
    Next

    Dim p As New UAUADODB.ParameterClass()
    
        ' Marking Num_sf as output lets the command return the new key through this parameter.
        cmd.Parameters(_ServicoFechado.Parameters.Num_sf.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) drops the trailing comma from each list. The final "?" is bound
        ' to Num_sf, which CreateParameters appends last, so the placeholders line up only while
        ' Num_sf stays at the end. SCOPE_IDENTITY() is the identity value that SQL Server produced
        ' in this scope, and the SELECT copies it into that parameter.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
                                    Me.QuerySource, _
                                    fieldsStr.ToString(0, fieldsStr.Length - 1), _
                                    valuesStr.ToString(0, valuesStr.Length - 1), _
                                    "?")

    Return cmd
  End Function

  ''' <summary>
  ''' All twelve parameters, key included, are appended in CreateParameters order, and the base
  ''' GetSQLUpdate builds the statement text from that collection.
  ''' </summary>
  Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
    Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

    cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

    Me.CreateParameters(cmd)

    cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

    Return cmd
  End Function

  ''' <summary>
  ''' Binds only Num_sf. The text starts with the declarations CriaDeclaracaoParametros makes from
  ''' the command's parameters, followed by a DELETE on the table restricted by the base key clause.
  ''' </summary>
  Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
    Dim strSQL As New System.Text.StringBuilder()

    Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

    cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

    cmd.Parameters.Append(_ServicoFechado.Parameters.Num_sf)
    cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
    cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
	
	Return cmd    
	
  End Function


  ''' <summary>
  ''' Fixes the parameter order shared by the insert and update commands: the eleven data columns as
  ''' listed, then Num_sf last. GetInsertCommand relies on this order for its positional
  ''' placeholders, with the final "?" mapping to Num_sf.
  ''' </summary>
  Private Sub CreateParameters(cmd As UAUADODB.Command)
    
    cmd.Parameters.Append(_ServicoFechado.Parameters.Empresa_sf)
    
    cmd.Parameters.Append(_ServicoFechado.Parameters.Obra_sf)
    
    cmd.Parameters.Append(_ServicoFechado.Parameters.MesVo_sf)
    
    cmd.Parameters.Append(_ServicoFechado.Parameters.MesPl_sf)
    
    cmd.Parameters.Append(_ServicoFechado.Parameters.Item_sf)
    
    cmd.Parameters.Append(_ServicoFechado.Parameters.Comp_sf)
    
    cmd.Parameters.Append(_ServicoFechado.Parameters.Prod_sf)
    
    cmd.Parameters.Append(_ServicoFechado.Parameters.Contrato_sf)
    
    cmd.Parameters.Append(_ServicoFechado.Parameters.Sequencia_sf)
    
    cmd.Parameters.Append(_ServicoFechado.Parameters.Tipo_sf)
    
    cmd.Parameters.Append(_ServicoFechado.Parameters.Qtde_sf)
    
    ' Num_sf must stay last; moving it earlier would bind the identity output to a data
    ' placeholder in the insert.
    cmd.Parameters.Append(_ServicoFechado.Parameters.Num_sf)
    
  End Sub

  ''' <summary>
  ''' Only Num_sf forms the key, and it is also the identity column, which is why the insert leaves
  ''' it out of the column list and reads it back instead.
  ''' </summary>
  Protected Overrides Function GetPrimaryKeyFields() As String()
    Dim Pk As String() = {"Num_sf"}
    Return Pk
  End Function
  Protected Overrides Function GetIdentityField() As String
    Return "Num_sf"
  End Function
  ''' <summary>
  ''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward, so each
  ''' call costs up to Index moves whatever the current position.
  ''' </summary>
  Public Sub Item(ByVal Index As Integer)
    ' An index at or past RowCount moves forward RowCount - 1 times from the start, stepping
    ' to the last row. For example, with RowCount 3 and Index 5 it calls MoveNext twice.
    If Index >= Me.RowCount Then
      Me.Rewind()
      For i As Integer = 0 To Me.RowCount - 2
        Me.MoveNext()
      Next
      Return
    End If

    ' With RowCount 0, any Index of 0 or more has already been taken by the first branch, whose
    ' loop runs from 0 to -2 and so never runs; a negative Index lands here and leaves the cursor
    ' at the start.
    If Index <= 0 Then
      Me.Rewind()
      Return
    End If

    ' For example, Index 2 with RowCount 5 calls MoveNext twice and lands on the third row.
    Me.Rewind()
    For i As Integer = 0 To Index - 1
      Me.MoveNext()
    Next
  End Sub

	''' <summary>
	''' Stays Nothing until Joins is first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created once and handed to Query.SetJoins at that moment; later reads return the same proxy,
	''' so joins added through it stay on this entity's query.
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
		''' Single point of checks before AddNew, Insert and Alter; it runs the required-field
		''' check, and the Catch rethrows so the caller receives that exception unchanged.
		''' </summary>
		Private Sub ValidaDados(objServicoFechadoInfo As ServicoFechadoInfo)
			Try
				ValidaDadosNotNull(objServicoFechadoInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub

		Private Sub ValidaDELETE(Num_sf As Integer)
		End Sub


		''' <summary>
		''' Collects the name of each missing required field into vcampos, each followed by a comma,
		''' and throws one ExceptionValoresInvalidos naming all of them. For example, an info object
		''' with Obra_sf and Comp_sf both Nothing gives "Obra_sf,Comp_sf,". The numeric columns are
		''' not checked.
		''' </summary>
		Private Sub ValidaDadosNotNull(objServicoFechadoInfo As ServicoFechadoInfo)
			Dim vcampos As String = ""

			Try
				'Obra_sf
				If objServicoFechadoInfo.Obra_sf Is Nothing Then
					vcampos += "Obra_sf,"
				End If
				'MesVo_sf
				If objServicoFechadoInfo.MesVo_sf = "#12:00:00 AM#" Then
					vcampos += "MesVo_sf,"
				End If
				'MesPl_sf
				If objServicoFechadoInfo.MesPl_sf = "#12:00:00 AM#" Then
					vcampos += "MesPl_sf,"
				End If
				'Item_sf
				If objServicoFechadoInfo.Item_sf Is Nothing Then
					vcampos += "Item_sf,"
				End If
				'Comp_sf
				If objServicoFechadoInfo.Comp_sf Is Nothing Then
					vcampos += "Comp_sf,"
				End If

				' The exception is raised only after all five fields have been examined, so the
				' caller sees every missing name at once rather than only the first.
				If vcampos <> "" Then
					Throw New ExceptionValoresInvalidos("", vcampos)
				End If
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Validates first, so an info object with missing required fields changes no row. It then
		''' either adds a row or reuses the one with the same key and copies the info object's
		''' values into it; the change stays in the loaded rows until the base class saves it.
		''' </summary>
		Public Overloads Sub AddNew(objServicoFechadoInfo As ServicoFechadoInfo)
			Try
				ValidaDados(objServicoFechadoInfo)
				' When rows are loaded, FindByPrimaryKey is tried with the info object, and a new
				' row is added only if DefaultView ends at EOF; otherwise the assignments below
				' overwrite the current row. For example, with three rows loaded and a matching
				' key, that row changes and no second copy appears. With no rows loaded, a row is
				' always added.
				If Me.RowCount <> 0 Then
					Me.FindByPrimaryKey(objServicoFechadoInfo)
					If Me.DefaultView.EOF Then
						MyBase.AddNew()
					End If
				Else
					MyBase.AddNew()
				End If

				' Num_sf is not assigned, so a newly added row has no key from the caller; the key
				' belongs to the identity column.
				Me.Empresa_sf = objServicoFechadoInfo.Empresa_sf 
				Me.Obra_sf = objServicoFechadoInfo.Obra_sf 
				Me.MesVo_sf = objServicoFechadoInfo.MesVo_sf 
				Me.MesPl_sf = objServicoFechadoInfo.MesPl_sf 
				Me.Item_sf = objServicoFechadoInfo.Item_sf 
				Me.Comp_sf = objServicoFechadoInfo.Comp_sf 
				Me.Prod_sf = objServicoFechadoInfo.Prod_sf 
				Me.Contrato_sf = objServicoFechadoInfo.Contrato_sf 
						' Sequencia_sf and Tipo_sf carry the info object's null state over instead
						' of its default value, so a null in the info object stays a null in the
						' row.
						If objServicoFechadoInfo.IsColumnNull(objServicoFechadoInfo.ColumnNames().Sequencia_sf) Then
							Me.SetColumnNull(objServicoFechadoInfo.ColumnNames().Sequencia_sf)
						Else
							Me.Sequencia_sf = objServicoFechadoInfo.Sequencia_sf
						End If
				
						If objServicoFechadoInfo.IsColumnNull(objServicoFechadoInfo.ColumnNames().Tipo_sf) Then
							Me.SetColumnNull(objServicoFechadoInfo.ColumnNames().Tipo_sf)
						Else
							Me.Tipo_sf = objServicoFechadoInfo.Tipo_sf
						End If
				
				' Qtde_sf is copied as a plain Double, so a null in the info object is not carried
				' across for it.
				Me.Qtde_sf = objServicoFechadoInfo.Qtde_sf 
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Validates, lets the base class insert the info object, then returns info.Num_sf as it
		''' stands after that call, so the value returned is whatever the base insert left in the
		''' info object.
		''' </summary>
		Public Overloads Function Insert(objServicoFechadoInfo As ServicoFechadoInfo) As Integer
			Try
				ValidaDados(objServicoFechadoInfo)
				MyBase.Insert(objServicoFechadoInfo)
				Return objServicoFechadoInfo.Num_sf
			Catch ex As Exception
				Throw
			End Try
		End Function

		''' <summary>
		''' Runs the same required-field check as Insert before handing the info object to the base
		''' Alter.
		''' </summary>
		Public Overloads Sub Alter(objServicoFechadoInfo As ServicoFechadoInfo)
			Try
				ValidaDados(objServicoFechadoInfo)
				MyBase.Alter(objServicoFechadoInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Wraps the key in a new info object, with every other field at its default, and passes it
		''' to the info overload, so both Delete overloads take the same path.
		''' </summary>
		Public Overloads Sub Delete(Num_sf As Integer)
			Try
				ValidaDELETE(Num_sf)
				Dim objServicoFechadoInfo As New ServicoFechadoInfo()

				objServicoFechadoInfo.Num_sf = Num_sf

				Delete(objServicoFechadoInfo)

			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Removes the row through the base Delete and then, if rows are loaded, also removes the
		''' matching row from the in-memory view. ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro
		''' wrap that search and local delete, and the restore runs whether or not a match was
		''' found.
		''' </summary>
		Public Overloads Sub Delete(objServicoFechadoInfo As ServicoFechadoInfo)
			Dim objServicoFechado As New ServicoFechado()

			Try
				ValidaDELETE(objServicoFechadoInfo.Num_sf)
				MyBase.Delete(objServicoFechadoInfo)
			    If Me.RowCount <> 0 Then
					MyBase.ArmazenarPosicaoEFiltro()
					' A fresh info object holding only Num_sf is used for the search, so no other
					' field of the caller's object takes part in the match.
					Dim objServicoFechadoInfofiltro As New ServicoFechadoInfo()
					objServicoFechadoInfofiltro.Num_sf = objServicoFechadoInfo.Num_sf
					MyBase.FindByPrimaryKey(objServicoFechadoInfofiltro)
					' A search that ends at EOF means the row was not among the loaded ones, and
					' the view is left as it was.
					If Not Me.DefaultView.EOF Then
						' AcceptChanges with adAffectCurrent commits the removal of only this row
						' in the local recordset.
						Me.DefaultView.Delete()
						Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
					End If
					MyBase.RestaurarPosicaoFiltro()
				End If
			Catch ex As Exception
				Throw
			End Try
		End Sub
	''' <summary>
	''' Copies the current row into a new info object, Num_sf included, unlike AddNew, which never
	''' writes the key.
	''' </summary>
	Public Function GetInfoData() As ServicoFechadoInfo
		Dim objServicoFechadoInfo As New ServicoFechadoInfo()
		' The info object is left with its defaults when BOF or EOF is true.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objServicoFechadoInfo.Num_sf = Me.Num_sf
			objServicoFechadoInfo.Empresa_sf = Me.Empresa_sf 
			objServicoFechadoInfo.Obra_sf = Me.Obra_sf 
			objServicoFechadoInfo.MesVo_sf = Me.MesVo_sf 
			objServicoFechadoInfo.MesPl_sf = Me.MesPl_sf 
			objServicoFechadoInfo.Item_sf = Me.Item_sf 
			objServicoFechadoInfo.Comp_sf = Me.Comp_sf 
			objServicoFechadoInfo.Prod_sf = Me.Prod_sf 
			objServicoFechadoInfo.Contrato_sf = Me.Contrato_sf 
					' Null Sequencia_sf and Tipo_sf are skipped, leaving the info object's own
					' defaults; this mirrors the IsColumnNull checks AddNew makes in the other
					' direction.
					If Not IsColumnNull("Sequencia_sf") Then
						objServicoFechadoInfo.Sequencia_sf = Me.Sequencia_sf
					End If
			
					If Not IsColumnNull("Tipo_sf") Then
						objServicoFechadoInfo.Tipo_sf = Me.Tipo_sf
					End If
			
			objServicoFechadoInfo.Qtde_sf = Me.Qtde_sf 
		End If
		Return objServicoFechadoInfo
	End Function

  ''' <summary>
  ''' Works in two layers: TearOff creates and registers a new WhereParameter with Operand.Equal on
  ''' every access, while the outer properties call TearOff once per column and keep the result. So
  ''' reading Where.Obra_sf twice adds one condition, while reading Where.TearOff.Obra_sf twice adds
  ''' two separate conditions on the same column.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class WhereClause

    ''' <summary>
    ''' The entity is kept so that each tear-off parameter can reach its Query and QuerySource.
    ''' </summary>
    Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
      Me._entity = entity
    End Sub

    ''' <summary>
    ''' Created on first access and then reused; only the parameters it returns are new on each
    ''' read.
    ''' </summary>
    Public ReadOnly Property TearOff() As TearOffWhereParameter
      Get
        If _tearOff Is Nothing Then
          _tearOff = New TearOffWhereParameter(Me)
        End If
        Return _tearOff
      End Get
    End Property

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TearOffWhereParameter

      Public Sub New(ByVal clause As WhereClause)
        Me._clause = clause
      End Sub

      Public ReadOnly Property Num_sf() As Talledex.UAU.DAL.WhereParameter
        Get
          ' Registration happens at the moment of reading, under the entity's QuerySource, so
          ' merely reading this property adds a condition to the next query.
          Dim wp As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Num_sf", _ServicoFechado.Parameters.Num_sf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
          Return wp
        End Get
      End Property

      Public ReadOnly Property Empresa_sf() As Talledex.UAU.DAL.WhereParameter
        Get
          ' Like every tear-off property here, this creates a fresh WhereParameter bound to the
          ' shared parameter definition of its column.
          Dim wp As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Empresa_sf", _ServicoFechado.Parameters.Empresa_sf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
          Return wp
        End Get
      End Property

      Public ReadOnly Property Obra_sf() As Talledex.UAU.DAL.WhereParameter
        Get
          Dim wp As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Obra_sf", _ServicoFechado.Parameters.Obra_sf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
          Return wp
        End Get
      End Property

      Public ReadOnly Property MesVo_sf() As Talledex.UAU.DAL.WhereParameter
        Get
          Dim wp As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("MesVo_sf", _ServicoFechado.Parameters.MesVo_sf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
          Return wp
        End Get
      End Property

      Public ReadOnly Property MesPl_sf() As Talledex.UAU.DAL.WhereParameter
        Get
          Dim wp As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("MesPl_sf", _ServicoFechado.Parameters.MesPl_sf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
          Return wp
        End Get
      End Property

      Public ReadOnly Property Item_sf() As Talledex.UAU.DAL.WhereParameter
        Get
          Dim wp As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Item_sf", _ServicoFechado.Parameters.Item_sf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
          Return wp
        End Get
      End Property

      Public ReadOnly Property Comp_sf() As Talledex.UAU.DAL.WhereParameter
        Get
          Dim wp As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Comp_sf", _ServicoFechado.Parameters.Comp_sf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
          Return wp
        End Get
      End Property

      Public ReadOnly Property Prod_sf() As Talledex.UAU.DAL.WhereParameter
        Get
          Dim wp As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Prod_sf", _ServicoFechado.Parameters.Prod_sf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
          Return wp
        End Get
      End Property

      Public ReadOnly Property Contrato_sf() As Talledex.UAU.DAL.WhereParameter
        Get
          Dim wp As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Contrato_sf", _ServicoFechado.Parameters.Contrato_sf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
          Return wp
        End Get
      End Property

      Public ReadOnly Property Sequencia_sf() As Talledex.UAU.DAL.WhereParameter
        Get
          Dim wp As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Sequencia_sf", _ServicoFechado.Parameters.Sequencia_sf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
          Return wp
        End Get
      End Property

      Public ReadOnly Property Tipo_sf() As Talledex.UAU.DAL.WhereParameter
        Get
          Dim wp As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Tipo_sf", _ServicoFechado.Parameters.Tipo_sf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
          Return wp
        End Get
      End Property

      Public ReadOnly Property Qtde_sf() As Talledex.UAU.DAL.WhereParameter
        Get
          Dim wp As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Qtde_sf", _ServicoFechado.Parameters.Qtde_sf, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, wp)
          Return wp
        End Get
      End Property

      Private _clause As WhereClause
    End Class

    ''' <summary>
    ''' The first read registers a condition through TearOff; later reads return that same parameter
    ''' without adding another.
    ''' </summary>
    Public ReadOnly Property Num_sf() As Talledex.UAU.DAL.WhereParameter
      Get
        If _Num_sf_W Is Nothing Then
          _Num_sf_W = TearOff.Num_sf
        End If
        Return _Num_sf_W
      End Get
    End Property

    ''' <summary>
    ''' Same cache-then-register pattern as Num_sf, for Empresa_sf.
    ''' </summary>
    Public ReadOnly Property Empresa_sf() As Talledex.UAU.DAL.WhereParameter
      Get
        If _Empresa_sf_W Is Nothing Then
          _Empresa_sf_W = TearOff.Empresa_sf
        End If
        Return _Empresa_sf_W
      End Get
    End Property

    Public ReadOnly Property Obra_sf() As Talledex.UAU.DAL.WhereParameter
      Get
        If _Obra_sf_W Is Nothing Then
          _Obra_sf_W = TearOff.Obra_sf
        End If
        Return _Obra_sf_W
      End Get
    End Property

    Public ReadOnly Property MesVo_sf() As Talledex.UAU.DAL.WhereParameter
      Get
        If _MesVo_sf_W Is Nothing Then
          _MesVo_sf_W = TearOff.MesVo_sf
        End If
        Return _MesVo_sf_W
      End Get
    End Property

    Public ReadOnly Property MesPl_sf() As Talledex.UAU.DAL.WhereParameter
      Get
        If _MesPl_sf_W Is Nothing Then
          _MesPl_sf_W = TearOff.MesPl_sf
        End If
        Return _MesPl_sf_W
      End Get
    End Property

    Public ReadOnly Property Item_sf() As Talledex.UAU.DAL.WhereParameter
      Get
        If _Item_sf_W Is Nothing Then
          _Item_sf_W = TearOff.Item_sf
        End If
        Return _Item_sf_W
      End Get
    End Property

    Public ReadOnly Property Comp_sf() As Talledex.UAU.DAL.WhereParameter
      Get
        If _Comp_sf_W Is Nothing Then
          _Comp_sf_W = TearOff.Comp_sf
        End If
        Return _Comp_sf_W
      End Get
    End Property

    Public ReadOnly Property Prod_sf() As Talledex.UAU.DAL.WhereParameter
      Get
        If _Prod_sf_W Is Nothing Then
          _Prod_sf_W = TearOff.Prod_sf
        End If
        Return _Prod_sf_W
      End Get
    End Property

    Public ReadOnly Property Contrato_sf() As Talledex.UAU.DAL.WhereParameter
      Get
        If _Contrato_sf_W Is Nothing Then
          _Contrato_sf_W = TearOff.Contrato_sf
        End If
        Return _Contrato_sf_W
      End Get
    End Property

    Public ReadOnly Property Sequencia_sf() As Talledex.UAU.DAL.WhereParameter
      Get
        If _Sequencia_sf_W Is Nothing Then
          _Sequencia_sf_W = TearOff.Sequencia_sf
        End If
        Return _Sequencia_sf_W
      End Get
    End Property

    Public ReadOnly Property Tipo_sf() As Talledex.UAU.DAL.WhereParameter
      Get
        If _Tipo_sf_W Is Nothing Then
          _Tipo_sf_W = TearOff.Tipo_sf
        End If
        Return _Tipo_sf_W
      End Get
    End Property

    Public ReadOnly Property Qtde_sf() As Talledex.UAU.DAL.WhereParameter
      Get
        If _Qtde_sf_W Is Nothing Then
          _Qtde_sf_W = TearOff.Qtde_sf
        End If
        Return _Qtde_sf_W
      End Get
    End Property

    ''' <summary>
    ''' Each cache field stays Nothing until its property is first read, and WhereClauseReset sets
    ''' it back to Nothing.
    ''' </summary>
    Private _Num_sf_W As Talledex.UAU.DAL.WhereParameter = Nothing
    Private _Empresa_sf_W As Talledex.UAU.DAL.WhereParameter = Nothing
    Private _Obra_sf_W As Talledex.UAU.DAL.WhereParameter = Nothing
    Private _MesVo_sf_W As Talledex.UAU.DAL.WhereParameter = Nothing
    Private _MesPl_sf_W As Talledex.UAU.DAL.WhereParameter = Nothing
    Private _Item_sf_W As Talledex.UAU.DAL.WhereParameter = Nothing
    Private _Comp_sf_W As Talledex.UAU.DAL.WhereParameter = Nothing
    Private _Prod_sf_W As Talledex.UAU.DAL.WhereParameter = Nothing
    Private _Contrato_sf_W As Talledex.UAU.DAL.WhereParameter = Nothing
    Private _Sequencia_sf_W As Talledex.UAU.DAL.WhereParameter = Nothing
    Private _Tipo_sf_W As Talledex.UAU.DAL.WhereParameter = Nothing
    Private _Qtde_sf_W As Talledex.UAU.DAL.WhereParameter = Nothing

    ''' <summary>
    ''' Clears all twelve cached parameters together with FlushWhereParameters, so the next read of
    ''' a property goes back through TearOff and registers a fresh parameter rather than returning
    ''' one from before the reset.
    ''' </summary>
    Public Sub WhereClauseReset()
      _Num_sf_W = Nothing
      _Empresa_sf_W = Nothing
      _Obra_sf_W = Nothing
      _MesVo_sf_W = Nothing
      _MesPl_sf_W = Nothing
      _Item_sf_W = Nothing
      _Comp_sf_W = Nothing
      _Prod_sf_W = Nothing
      _Contrato_sf_W = Nothing
      _Sequencia_sf_W = Nothing
      _Tipo_sf_W = Nothing
      _Qtde_sf_W = Nothing

      Me._entity.Query.FlushWhereParameters()
    End Sub

    ''' <summary>
    ''' The entity whose Query receives every condition this clause creates.
    ''' </summary>
    Private _entity As Talledex.UAU.DAL.BusinessEntity
    Private _tearOff As TearOffWhereParameter
  End Class

  ''' <summary>
  ''' Same two-layer shape as WhereClause, registering AggregateParameter objects through
  ''' AddAggregateParameter: the cached properties add each column once, and TearOff adds a new
  ''' parameter on every read.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class AggregateClause

    Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
      Me._entity = entity
    End Sub

    Public ReadOnly Property TearOff() As TearOffAggregateParameter
      Get
        If _tearOff Is Nothing Then
          _tearOff = New TearOffAggregateParameter(Me)
        End If
        Return _tearOff
      End Get
    End Property

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TearOffAggregateParameter

      Public Sub New(ByVal clause As AggregateClause)
        Me._clause = clause
      End Sub

      Public ReadOnly Property Num_sf() As Talledex.UAU.DAL.AggregateParameter
        Get
          ' Unlike the where parameters, no operand is given; the AggregateParameter is built only
          ' from the column name and its parameter definition.
          Dim ap As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Num_sf", _ServicoFechado.Parameters.Num_sf)
          Me._clause._entity.Query.AddAggregateParameter(ap)
          Return ap
        End Get
      End Property

      Public ReadOnly Property Empresa_sf() As Talledex.UAU.DAL.AggregateParameter
        Get
          Dim ap As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Empresa_sf", _ServicoFechado.Parameters.Empresa_sf)
          Me._clause._entity.Query.AddAggregateParameter(ap)
          Return ap
        End Get
      End Property

      Public ReadOnly Property Obra_sf() As Talledex.UAU.DAL.AggregateParameter
        Get
          Dim ap As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Obra_sf", _ServicoFechado.Parameters.Obra_sf)
          Me._clause._entity.Query.AddAggregateParameter(ap)
          Return ap
        End Get
      End Property

      Public ReadOnly Property MesVo_sf() As Talledex.UAU.DAL.AggregateParameter
        Get
          Dim ap As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("MesVo_sf", _ServicoFechado.Parameters.MesVo_sf)
          Me._clause._entity.Query.AddAggregateParameter(ap)
          Return ap
        End Get
      End Property

      Public ReadOnly Property MesPl_sf() As Talledex.UAU.DAL.AggregateParameter
        Get
          Dim ap As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("MesPl_sf", _ServicoFechado.Parameters.MesPl_sf)
          Me._clause._entity.Query.AddAggregateParameter(ap)
          Return ap
        End Get
      End Property

      Public ReadOnly Property Item_sf() As Talledex.UAU.DAL.AggregateParameter
        Get
          Dim ap As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Item_sf", _ServicoFechado.Parameters.Item_sf)
          Me._clause._entity.Query.AddAggregateParameter(ap)
          Return ap
        End Get
      End Property

      Public ReadOnly Property Comp_sf() As Talledex.UAU.DAL.AggregateParameter
        Get
          Dim ap As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Comp_sf", _ServicoFechado.Parameters.Comp_sf)
          Me._clause._entity.Query.AddAggregateParameter(ap)
          Return ap
        End Get
      End Property

      Public ReadOnly Property Prod_sf() As Talledex.UAU.DAL.AggregateParameter
        Get
          Dim ap As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Prod_sf", _ServicoFechado.Parameters.Prod_sf)
          Me._clause._entity.Query.AddAggregateParameter(ap)
          Return ap
        End Get
      End Property

      Public ReadOnly Property Contrato_sf() As Talledex.UAU.DAL.AggregateParameter
        Get
          Dim ap As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Contrato_sf", _ServicoFechado.Parameters.Contrato_sf)
          Me._clause._entity.Query.AddAggregateParameter(ap)
          Return ap
        End Get
      End Property

      Public ReadOnly Property Sequencia_sf() As Talledex.UAU.DAL.AggregateParameter
        Get
          Dim ap As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Sequencia_sf", _ServicoFechado.Parameters.Sequencia_sf)
          Me._clause._entity.Query.AddAggregateParameter(ap)
          Return ap
        End Get
      End Property

      Public ReadOnly Property Tipo_sf() As Talledex.UAU.DAL.AggregateParameter
        Get
          Dim ap As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Tipo_sf", _ServicoFechado.Parameters.Tipo_sf)
          Me._clause._entity.Query.AddAggregateParameter(ap)
          Return ap
        End Get
      End Property

      Public ReadOnly Property Qtde_sf() As Talledex.UAU.DAL.AggregateParameter
        Get
          Dim ap As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Qtde_sf", _ServicoFechado.Parameters.Qtde_sf)
          Me._clause._entity.Query.AddAggregateParameter(ap)
          Return ap
        End Get
      End Property

      Private _clause As AggregateClause
    End Class

    ''' <summary>
    ''' The cache field names end in _W as in WhereClause, but hold aggregate parameters; the first
    ''' read registers and later reads reuse.
    ''' </summary>
    Public ReadOnly Property Num_sf() As Talledex.UAU.DAL.AggregateParameter
      Get
        If _Num_sf_W Is Nothing Then
          _Num_sf_W = TearOff.Num_sf
        End If
        Return _Num_sf_W
      End Get
    End Property

    Public ReadOnly Property Empresa_sf() As Talledex.UAU.DAL.AggregateParameter
      Get
        If _Empresa_sf_W Is Nothing Then
          _Empresa_sf_W = TearOff.Empresa_sf
        End If
        Return _Empresa_sf_W
      End Get
    End Property

    Public ReadOnly Property Obra_sf() As Talledex.UAU.DAL.AggregateParameter
      Get
        If _Obra_sf_W Is Nothing Then
          _Obra_sf_W = TearOff.Obra_sf
        End If
        Return _Obra_sf_W
      End Get
    End Property

    Public ReadOnly Property MesVo_sf() As Talledex.UAU.DAL.AggregateParameter
      Get
        If _MesVo_sf_W Is Nothing Then
          _MesVo_sf_W = TearOff.MesVo_sf
        End If
        Return _MesVo_sf_W
      End Get
    End Property

    Public ReadOnly Property MesPl_sf() As Talledex.UAU.DAL.AggregateParameter
      Get
        If _MesPl_sf_W Is Nothing Then
          _MesPl_sf_W = TearOff.MesPl_sf
        End If
        Return _MesPl_sf_W
      End Get
    End Property

    Public ReadOnly Property Item_sf() As Talledex.UAU.DAL.AggregateParameter
      Get
        If _Item_sf_W Is Nothing Then
          _Item_sf_W = TearOff.Item_sf
        End If
        Return _Item_sf_W
      End Get
    End Property

    Public ReadOnly Property Comp_sf() As Talledex.UAU.DAL.AggregateParameter
      Get
        If _Comp_sf_W Is Nothing Then
          _Comp_sf_W = TearOff.Comp_sf
        End If
        Return _Comp_sf_W
      End Get
    End Property

    Public ReadOnly Property Prod_sf() As Talledex.UAU.DAL.AggregateParameter
      Get
        If _Prod_sf_W Is Nothing Then
          _Prod_sf_W = TearOff.Prod_sf
        End If
        Return _Prod_sf_W
      End Get
    End Property

    Public ReadOnly Property Contrato_sf() As Talledex.UAU.DAL.AggregateParameter
      Get
        If _Contrato_sf_W Is Nothing Then
          _Contrato_sf_W = TearOff.Contrato_sf
        End If
        Return _Contrato_sf_W
      End Get
    End Property

    Public ReadOnly Property Sequencia_sf() As Talledex.UAU.DAL.AggregateParameter
      Get
        If _Sequencia_sf_W Is Nothing Then
          _Sequencia_sf_W = TearOff.Sequencia_sf
        End If
        Return _Sequencia_sf_W
      End Get
    End Property

    Public ReadOnly Property Tipo_sf() As Talledex.UAU.DAL.AggregateParameter
      Get
        If _Tipo_sf_W Is Nothing Then
          _Tipo_sf_W = TearOff.Tipo_sf
        End If
        Return _Tipo_sf_W
      End Get
    End Property

    Public ReadOnly Property Qtde_sf() As Talledex.UAU.DAL.AggregateParameter
      Get
        If _Qtde_sf_W Is Nothing Then
          _Qtde_sf_W = TearOff.Qtde_sf
        End If
        Return _Qtde_sf_W
      End Get
    End Property

    ''' <summary>
    ''' Cleared by AggregateClauseReset, so the next read registers a fresh aggregate parameter.
    ''' </summary>
    Private _Num_sf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _Empresa_sf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _Obra_sf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _MesVo_sf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _MesPl_sf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _Item_sf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _Comp_sf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _Prod_sf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _Contrato_sf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _Sequencia_sf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _Tipo_sf_W As Talledex.UAU.DAL.AggregateParameter = Nothing
    Private _Qtde_sf_W As Talledex.UAU.DAL.AggregateParameter = Nothing

    ''' <summary>
    ''' Clears all twelve cached aggregate parameters together with FlushAggregateParameters, so
    ''' later reads register fresh parameters.
    ''' </summary>
    Public Sub AggregateClauseReset()
      _Num_sf_W = Nothing
      _Empresa_sf_W = Nothing
      _Obra_sf_W = Nothing
      _MesVo_sf_W = Nothing
      _MesPl_sf_W = Nothing
      _Item_sf_W = Nothing
      _Comp_sf_W = Nothing
      _Prod_sf_W = Nothing
      _Contrato_sf_W = Nothing
      _Sequencia_sf_W = Nothing
      _Tipo_sf_W = Nothing
      _Qtde_sf_W = Nothing

      Me._entity.Query.FlushAggregateParameters()
    End Sub

    ''' <summary>
    ''' Entity whose Query receives the aggregate parameters.
    ''' </summary>
    Private _entity As Talledex.UAU.DAL.BusinessEntity
    Private _tearOff As TearOffAggregateParameter
  End Class

  ''' <summary>
  ''' Wraps one JoinParameter and adds conditions to its JoinConditions dictionary, keyed by column
  ''' text. Repeated requests for the same key return the stored condition, so no condition is added
  ''' twice.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class JoinClause

    ''' <summary>
    ''' Every condition and result column set through this wrapper goes to the JoinParameter given
    ''' here.
    ''' </summary>
    Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
      Me._joinparameter = JParameter
    End Sub

    Public ReadOnly Property TearOff() As TearOffJoinParameter
      Get
        If _tearOff Is Nothing Then
          _tearOff = New TearOffJoinParameter(_joinparameter)
        End If
        Return _tearOff
      End Get
    End Property

    ''' <summary>
    ''' Passes the column name straight to the JoinParameter; this class does not check it.
    ''' </summary>
    Public Sub AddResultColumn(ByVal ColumnName As String)
      _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
    End Sub

    Public Sub ClearResultColumn()
      _joinparameter.ClearResultColumnFromJoinedTable()
    End Sub

    ''' <summary>
    ''' Clears the dictionary and the twelve cached conditions together; clearing only the
    ''' dictionary would leave the cached properties returning conditions it no longer holds.
    ''' </summary>
    Protected Sub ClearJoinConditions()
      _joinparameter.JoinConditions.Clear()
      _Num_sf_J = Nothing
      _Empresa_sf_J = Nothing
      _Obra_sf_J = Nothing
      _MesVo_sf_J = Nothing
      _MesPl_sf_J = Nothing
      _Item_sf_J = Nothing
      _Comp_sf_J = Nothing
      _Prod_sf_J = Nothing
      _Contrato_sf_J = Nothing
      _Sequencia_sf_J = Nothing
      _Tipo_sf_J = Nothing
      _Qtde_sf_J = Nothing
    End Sub

    Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
      Dim condicao As Talledex.UAU.DAL.JoinCondition
      Dim coluna As String

      If FromJoinClause Is Nothing Then
        coluna = ColumnParameter.Name.Replace("@", "")
      Else
        coluna = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
      End If

      ' A repeated request finds the stored condition here, so calling twice with the same column
      ' and FromJoinClause adds only one condition.
      If _joinparameter.JoinConditions.ContainsKey(coluna) Then
        condicao = _joinparameter.JoinConditions(coluna)
      Else
        ' New conditions made here pass Nothing as the last argument, where the tear-off
        ' properties below pass "ServicoFechado".
        condicao = New Talledex.UAU.DAL.JoinCondition(coluna, ColumnParameter, "", Operand, False, Nothing, Nothing)
        _joinparameter.AddJoinCondition(condicao)
      End If
      Return condicao
    End Function

    ''' <summary>
    ''' Each property looks up its bare column name first and creates a condition only when it is
    ''' absent, so, unlike the where tear-off, repeated reads return the same condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TearOffJoinParameter

      Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
        Me._clause = clause
      End Sub

      Public ReadOnly Property Num_sf() As Talledex.UAU.DAL.JoinCondition
        Get
          Dim jc As Talledex.UAU.DAL.JoinCondition
          If _clause.JoinConditions.ContainsKey("Num_sf") Then
            jc = _clause.JoinConditions("Num_sf")
          Else
            ' The condition is keyed by the bare name "Num_sf", the same key AddJoinCondition uses
            ' when FromJoinClause is Nothing, so the two paths find each other's conditions.
            jc = New Talledex.UAU.DAL.JoinCondition("Num_sf", _ServicoFechado.Parameters.Num_sf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ServicoFechado")
            _clause.AddJoinCondition(jc)
          End If
          Return jc
        End Get
      End Property

      Public ReadOnly Property Empresa_sf() As Talledex.UAU.DAL.JoinCondition
        Get
          Dim jc As Talledex.UAU.DAL.JoinCondition
          If _clause.JoinConditions.ContainsKey("Empresa_sf") Then
            jc = _clause.JoinConditions("Empresa_sf")
          Else
            jc = New Talledex.UAU.DAL.JoinCondition("Empresa_sf", _ServicoFechado.Parameters.Empresa_sf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ServicoFechado")
            _clause.AddJoinCondition(jc)
          End If
          Return jc
        End Get
      End Property

      Public ReadOnly Property Obra_sf() As Talledex.UAU.DAL.JoinCondition
        Get
          Dim jc As Talledex.UAU.DAL.JoinCondition
          If _clause.JoinConditions.ContainsKey("Obra_sf") Then
            jc = _clause.JoinConditions("Obra_sf")
          Else
            jc = New Talledex.UAU.DAL.JoinCondition("Obra_sf", _ServicoFechado.Parameters.Obra_sf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ServicoFechado")
            _clause.AddJoinCondition(jc)
          End If
          Return jc
        End Get
      End Property

      Public ReadOnly Property MesVo_sf() As Talledex.UAU.DAL.JoinCondition
        Get
          Dim jc As Talledex.UAU.DAL.JoinCondition
          If _clause.JoinConditions.ContainsKey("MesVo_sf") Then
            jc = _clause.JoinConditions("MesVo_sf")
          Else
            jc = New Talledex.UAU.DAL.JoinCondition("MesVo_sf", _ServicoFechado.Parameters.MesVo_sf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ServicoFechado")
            _clause.AddJoinCondition(jc)
          End If
          Return jc
        End Get
      End Property

      Public ReadOnly Property MesPl_sf() As Talledex.UAU.DAL.JoinCondition
        Get
          Dim jc As Talledex.UAU.DAL.JoinCondition
          If _clause.JoinConditions.ContainsKey("MesPl_sf") Then
            jc = _clause.JoinConditions("MesPl_sf")
          Else
            jc = New Talledex.UAU.DAL.JoinCondition("MesPl_sf", _ServicoFechado.Parameters.MesPl_sf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ServicoFechado")
            _clause.AddJoinCondition(jc)
          End If
          Return jc
        End Get
      End Property

      Public ReadOnly Property Item_sf() As Talledex.UAU.DAL.JoinCondition
        Get
          Dim jc As Talledex.UAU.DAL.JoinCondition
          If _clause.JoinConditions.ContainsKey("Item_sf") Then
            jc = _clause.JoinConditions("Item_sf")
          Else
            jc = New Talledex.UAU.DAL.JoinCondition("Item_sf", _ServicoFechado.Parameters.Item_sf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ServicoFechado")
            _clause.AddJoinCondition(jc)
          End If
          Return jc
        End Get
      End Property

      Public ReadOnly Property Comp_sf() As Talledex.UAU.DAL.JoinCondition
        Get
          Dim jc As Talledex.UAU.DAL.JoinCondition
          If _clause.JoinConditions.ContainsKey("Comp_sf") Then
            jc = _clause.JoinConditions("Comp_sf")
          Else
            jc = New Talledex.UAU.DAL.JoinCondition("Comp_sf", _ServicoFechado.Parameters.Comp_sf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ServicoFechado")
            _clause.AddJoinCondition(jc)
          End If
          Return jc
        End Get
      End Property

      Public ReadOnly Property Prod_sf() As Talledex.UAU.DAL.JoinCondition
        Get
          Dim jc As Talledex.UAU.DAL.JoinCondition
          If _clause.JoinConditions.ContainsKey("Prod_sf") Then
            jc = _clause.JoinConditions("Prod_sf")
          Else
            jc = New Talledex.UAU.DAL.JoinCondition("Prod_sf", _ServicoFechado.Parameters.Prod_sf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ServicoFechado")
            _clause.AddJoinCondition(jc)
          End If
          Return jc
        End Get
      End Property

      Public ReadOnly Property Contrato_sf() As Talledex.UAU.DAL.JoinCondition
        Get
          Dim jc As Talledex.UAU.DAL.JoinCondition
          If _clause.JoinConditions.ContainsKey("Contrato_sf") Then
            jc = _clause.JoinConditions("Contrato_sf")
          Else
            jc = New Talledex.UAU.DAL.JoinCondition("Contrato_sf", _ServicoFechado.Parameters.Contrato_sf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ServicoFechado")
            _clause.AddJoinCondition(jc)
          End If
          Return jc
        End Get
      End Property

      Public ReadOnly Property Sequencia_sf() As Talledex.UAU.DAL.JoinCondition
        Get
          Dim jc As Talledex.UAU.DAL.JoinCondition
          If _clause.JoinConditions.ContainsKey("Sequencia_sf") Then
            jc = _clause.JoinConditions("Sequencia_sf")
          Else
            jc = New Talledex.UAU.DAL.JoinCondition("Sequencia_sf", _ServicoFechado.Parameters.Sequencia_sf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ServicoFechado")
            _clause.AddJoinCondition(jc)
          End If
          Return jc
        End Get
      End Property

      Public ReadOnly Property Tipo_sf() As Talledex.UAU.DAL.JoinCondition
        Get
          Dim jc As Talledex.UAU.DAL.JoinCondition
          If _clause.JoinConditions.ContainsKey("Tipo_sf") Then
            jc = _clause.JoinConditions("Tipo_sf")
          Else
            jc = New Talledex.UAU.DAL.JoinCondition("Tipo_sf", _ServicoFechado.Parameters.Tipo_sf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ServicoFechado")
            _clause.AddJoinCondition(jc)
          End If
          Return jc
        End Get
      End Property

      Public ReadOnly Property Qtde_sf() As Talledex.UAU.DAL.JoinCondition
        Get
          Dim jc As Talledex.UAU.DAL.JoinCondition
          If _clause.JoinConditions.ContainsKey("Qtde_sf") Then
            jc = _clause.JoinConditions("Qtde_sf")
          Else
            jc = New Talledex.UAU.DAL.JoinCondition("Qtde_sf", _ServicoFechado.Parameters.Qtde_sf, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ServicoFechado")
            _clause.AddJoinCondition(jc)
          End If
          Return jc
        End Get
      End Property

      ''' <summary>
      ''' The JoinParameter shared with the enclosing JoinClause, whose dictionary holds every
      ''' condition created here.
      ''' </summary>
      Private _clause As Talledex.UAU.DAL.JoinParameter
    End Class

    ''' <summary>
    ''' Caches the tear-off result; since the tear-off already returns the stored condition, the
    ''' cache saves only the dictionary lookup.
    ''' </summary>
    Public ReadOnly Property Num_sf() As Talledex.UAU.DAL.JoinCondition
      Get
        If _Num_sf_J Is Nothing Then
          _Num_sf_J = TearOff.Num_sf
        End If
        Return _Num_sf_J
      End Get
    End Property

    Public ReadOnly Property Empresa_sf() As Talledex.UAU.DAL.JoinCondition
      Get
        If _Empresa_sf_J Is Nothing Then
          _Empresa_sf_J = TearOff.Empresa_sf
        End If
        Return _Empresa_sf_J
      End Get
    End Property

    Public ReadOnly Property Obra_sf() As Talledex.UAU.DAL.JoinCondition
      Get
        If _Obra_sf_J Is Nothing Then
          _Obra_sf_J = TearOff.Obra_sf
        End If
        Return _Obra_sf_J
      End Get
    End Property

    Public ReadOnly Property MesVo_sf() As Talledex.UAU.DAL.JoinCondition
      Get
        If _MesVo_sf_J Is Nothing Then
          _MesVo_sf_J = TearOff.MesVo_sf
        End If
        Return _MesVo_sf_J
      End Get
    End Property

    Public ReadOnly Property MesPl_sf() As Talledex.UAU.DAL.JoinCondition
      Get
        If _MesPl_sf_J Is Nothing Then
          _MesPl_sf_J = TearOff.MesPl_sf
        End If
        Return _MesPl_sf_J
      End Get
    End Property

    Public ReadOnly Property Item_sf() As Talledex.UAU.DAL.JoinCondition
      Get
        If _Item_sf_J Is Nothing Then
          _Item_sf_J = TearOff.Item_sf
        End If
        Return _Item_sf_J
      End Get
    End Property

    Public ReadOnly Property Comp_sf() As Talledex.UAU.DAL.JoinCondition
      Get
        If _Comp_sf_J Is Nothing Then
          _Comp_sf_J = TearOff.Comp_sf
        End If
        Return _Comp_sf_J
      End Get
    End Property

    Public ReadOnly Property Prod_sf() As Talledex.UAU.DAL.JoinCondition
      Get
        If _Prod_sf_J Is Nothing Then
          _Prod_sf_J = TearOff.Prod_sf
        End If
        Return _Prod_sf_J
      End Get
    End Property

    Public ReadOnly Property Contrato_sf() As Talledex.UAU.DAL.JoinCondition
      Get
        If _Contrato_sf_J Is Nothing Then
          _Contrato_sf_J = TearOff.Contrato_sf
        End If
        Return _Contrato_sf_J
      End Get
    End Property

    Public ReadOnly Property Sequencia_sf() As Talledex.UAU.DAL.JoinCondition
      Get
        If _Sequencia_sf_J Is Nothing Then
          _Sequencia_sf_J = TearOff.Sequencia_sf
        End If
        Return _Sequencia_sf_J
      End Get
    End Property

    Public ReadOnly Property Tipo_sf() As Talledex.UAU.DAL.JoinCondition
      Get
        If _Tipo_sf_J Is Nothing Then
          _Tipo_sf_J = TearOff.Tipo_sf
        End If
        Return _Tipo_sf_J
      End Get
    End Property

    Public ReadOnly Property Qtde_sf() As Talledex.UAU.DAL.JoinCondition
      Get
        If _Qtde_sf_J Is Nothing Then
          _Qtde_sf_J = TearOff.Qtde_sf
        End If
        Return _Qtde_sf_J
      End Get
    End Property

    ''' <summary>
    ''' Each cache field stays Nothing until its property is read and is reset by
    ''' ClearJoinConditions.
    ''' </summary>
    Private _Num_sf_J As Talledex.UAU.DAL.JoinCondition = Nothing
    Private _Empresa_sf_J As Talledex.UAU.DAL.JoinCondition = Nothing
    Private _Obra_sf_J As Talledex.UAU.DAL.JoinCondition = Nothing
    Private _MesVo_sf_J As Talledex.UAU.DAL.JoinCondition = Nothing
    Private _MesPl_sf_J As Talledex.UAU.DAL.JoinCondition = Nothing
    Private _Item_sf_J As Talledex.UAU.DAL.JoinCondition = Nothing
    Private _Comp_sf_J As Talledex.UAU.DAL.JoinCondition = Nothing
    Private _Prod_sf_J As Talledex.UAU.DAL.JoinCondition = Nothing
    Private _Contrato_sf_J As Talledex.UAU.DAL.JoinCondition = Nothing
    Private _Sequencia_sf_J As Talledex.UAU.DAL.JoinCondition = Nothing
    Private _Tipo_sf_J As Talledex.UAU.DAL.JoinCondition = Nothing
    Private _Qtde_sf_J As Talledex.UAU.DAL.JoinCondition = Nothing

    ''' <summary>
    ''' The JoinParameter this wrapper edits; all conditions and result columns go into it.
    ''' </summary>
    Private _joinparameter As Talledex.UAU.DAL.JoinParameter
    Private _tearOff As TearOffJoinParameter
  End Class

  ''' <summary>
  ''' Adds a string indexer over the joins list, used by the Joins property on the entity.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class JoinsProxy
    Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

    ''' <summary>
    ''' Returns a new JoinClause wrapper on every read, or Nothing for an alias that is not in the
    ''' list, so callers must check for Nothing. Because each wrapper is new, its cached conditions
    ''' start empty, but the dictionary lookups still find the conditions already added under the
    ''' same key.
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

End Class
