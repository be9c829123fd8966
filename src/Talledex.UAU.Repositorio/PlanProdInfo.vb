' Holds one row of product planning data as an in-memory object: each column sits in a protected
' backing field and is exposed through an overridable property, and the second constructor fills
' every property in one call. Columns that may be absent are stored as Nullable fields but read
' and written through plain value-typed properties, so their empty state lasts only until
' something assigns them. ColumnNames hands back a column-name helper that is built on first
' request and then reused for the life of the object.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes the runtime generate a dual class interface, so COM clients reach these
''' properties through both early-bound and late-bound calls. Adding, removing or reordering public
''' members changes that generated interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanProdInfo
  Inherits Info

  ''' <summary>
  ''' The fields are Protected, so a derived class can read and write them directly without going
  ''' through the properties. That includes setting a Nullable field back to Nothing, which no
  ''' setter here can do.
  ''' </summary>
  Protected _Empresa_ppl As Short
  Protected _Obra_ppl As String
  Protected _Prod_ppl As Integer
  Protected _Contrato_ppl As Integer
  Protected _Item_ppl As String
  ''' <summary>
  ''' Each Nullable field starts with no value under the parameterless constructor. Its property
  ''' converts it to the plain type with a narrowing conversion, and that conversion raises
  ''' InvalidOperationException if the field is read while still empty.
  ''' </summary>
  Protected _Dini_ppl As Nullable(Of Date)
  Protected _Dfim_ppl As Nullable(Of Date)
  Protected _Descricao_ppl As String
  Protected _Unid_ppl As String
  Protected _Qtde_ppl As Nullable(Of Double)
  Protected _QtdeVen_ppl As Nullable(Of Double)
  Protected _Controle_ppl As Nullable(Of Byte)
  Protected _Tipo_ppl As String
  Protected _CodPes_ppl As Nullable(Of Integer)
  Protected _Anexos_ppl As Nullable(Of Byte)
  Protected _PorcentComissao_ppl As Nullable(Of Double)
  Protected _CatProd_ppl As String
  Protected _ProdutoRateioPadrao_ppl As Boolean
  Protected _AtInat_ppl As Byte
  Protected _NumPadrao_ppl As Nullable(Of Integer)


  ''' <summary>
  ''' Leaves every field at its default: numbers are 0, strings are Nothing, the Boolean is False
  ''' and each Nullable field is empty. Callers must assign the Nullable-backed properties before
  ''' reading them.
  ''' </summary>
  Public Sub New()
  End Sub

  ''' <summary>
  ''' Assigns through the properties rather than the fields, so any setter override in a derived
  ''' class runs during construction. Every argument is a plain value type or a string, so
  ''' afterwards each Nullable field holds a value.
  ''' </summary>
  Public Sub New(ByVal Empresa_ppl As Short, ByVal Obra_ppl As String, ByVal Prod_ppl As Integer, ByVal Contrato_ppl As Integer, ByVal Item_ppl As String, ByVal Dini_ppl As Date, ByVal Dfim_ppl As Date, ByVal Descricao_ppl As String, ByVal Unid_ppl As String, ByVal Qtde_ppl As Double, ByVal QtdeVen_ppl As Double, ByVal Controle_ppl As Byte, ByVal Tipo_ppl As String, ByVal CodPes_ppl As Integer, ByVal Anexos_ppl As Byte, ByVal PorcentComissao_ppl As Double, ByVal CatProd_ppl As String, ByVal ProdutoRateioPadrao_ppl As Boolean, ByVal AtInat_ppl As Byte, ByVal NumPadrao_ppl As Integer)
    Me.Empresa_ppl = Empresa_ppl
    Me.Obra_ppl = Obra_ppl
    Me.Prod_ppl = Prod_ppl
    Me.Contrato_ppl = Contrato_ppl
    Me.Item_ppl = Item_ppl
    Me.Dini_ppl = Dini_ppl
    Me.Dfim_ppl = Dfim_ppl
    Me.Descricao_ppl = Descricao_ppl
    Me.Unid_ppl = Unid_ppl
    Me.Qtde_ppl = Qtde_ppl
    Me.QtdeVen_ppl = QtdeVen_ppl
    Me.Controle_ppl = Controle_ppl
    Me.Tipo_ppl = Tipo_ppl
    Me.CodPes_ppl = CodPes_ppl
    Me.Anexos_ppl = Anexos_ppl
    Me.PorcentComissao_ppl = PorcentComissao_ppl
    Me.CatProd_ppl = CatProd_ppl
    Me.ProdutoRateioPadrao_ppl = ProdutoRateioPadrao_ppl
    Me.AtInat_ppl = AtInat_ppl
    Me.NumPadrao_ppl = NumPadrao_ppl
  End Sub

  Public Overridable Property Empresa_ppl() As Short
    Get
      Return _Empresa_ppl
    End Get
    Set(ByVal value As Short)
      _Empresa_ppl = value
    End Set
  End Property

  Public Overridable Property Obra_ppl() As String
    Get
      Return _Obra_ppl
    End Get
    Set(ByVal value As String)
      _Obra_ppl = value
    End Set
  End Property

  Public Overridable Property Prod_ppl() As Integer
    Get
      Return _Prod_ppl
    End Get
    Set(ByVal value As Integer)
      _Prod_ppl = value
    End Set
  End Property

  Public Overridable Property Contrato_ppl() As Integer
    Get
      Return _Contrato_ppl
    End Get
    Set(ByVal value As Integer)
      _Contrato_ppl = value
    End Set
  End Property

  Public Overridable Property Item_ppl() As String
    Get
      Return _Item_ppl
    End Get
    Set(ByVal value As String)
      _Item_ppl = value
    End Set
  End Property

  Public Overridable Property Dini_ppl() As Date
    Get
      ' Unwraps the Nullable field into a Date. If no start date was ever assigned, this read
      ' raises InvalidOperationException rather than returning a date.
      Return _Dini_ppl
    End Get
    Set(ByVal value As Date)
      ' Any Date written here, Date.MinValue included, leaves the field non-empty. This property
      ' has no way to clear it again.
      _Dini_ppl = value
    End Set
  End Property

  Public Overridable Property Dfim_ppl() As Date
    Get
      Return _Dfim_ppl
    End Get
    Set(ByVal value As Date)
      _Dfim_ppl = value
    End Set
  End Property

  Public Overridable Property Descricao_ppl() As String
    Get
      Return _Descricao_ppl
    End Get
    Set(ByVal value As String)
      _Descricao_ppl = value
    End Set
  End Property

  Public Overridable Property Unid_ppl() As String
    Get
      Return _Unid_ppl
    End Get
    Set(ByVal value As String)
      _Unid_ppl = value
    End Set
  End Property

  Public Overridable Property Qtde_ppl() As Double
    Get
      Return _Qtde_ppl
    End Get
    Set(ByVal value As Double)
      _Qtde_ppl = value
    End Set
  End Property

  Public Overridable Property QtdeVen_ppl() As Double
    Get
      Return _QtdeVen_ppl
    End Get
    Set(ByVal value As Double)
      _QtdeVen_ppl = value
    End Set
  End Property

  Public Overridable Property Controle_ppl() As Byte
    Get
      Return _Controle_ppl
    End Get
    Set(ByVal value As Byte)
      _Controle_ppl = value
    End Set
  End Property

  Public Overridable Property Tipo_ppl() As String
    Get
      Return _Tipo_ppl
    End Get
    Set(ByVal value As String)
      _Tipo_ppl = value
    End Set
  End Property

  Public Overridable Property CodPes_ppl() As Integer
    Get
      Return _CodPes_ppl
    End Get
    Set(ByVal value As Integer)
      _CodPes_ppl = value
    End Set
  End Property

  Public Overridable Property Anexos_ppl() As Byte
    Get
      Return _Anexos_ppl
    End Get
    Set(ByVal value As Byte)
      _Anexos_ppl = value
    End Set
  End Property

  Public Overridable Property PorcentComissao_ppl() As Double
    Get
      Return _PorcentComissao_ppl
    End Get
    Set(ByVal value As Double)
      _PorcentComissao_ppl = value
    End Set
  End Property

  Public Overridable Property CatProd_ppl() As String
    Get
      Return _CatProd_ppl
    End Get
    Set(ByVal value As String)
      _CatProd_ppl = value
    End Set
  End Property

  Public Overridable Property ProdutoRateioPadrao_ppl() As Boolean
    Get
      Return _ProdutoRateioPadrao_ppl
    End Get
    Set(ByVal value As Boolean)
      _ProdutoRateioPadrao_ppl = value
    End Set
  End Property

  Public Overridable Property AtInat_ppl() As Byte
    Get
      Return _AtInat_ppl
    End Get
    Set(ByVal value As Byte)
      _AtInat_ppl = value
    End Set
  End Property

  Public Overridable Property NumPadrao_ppl() As Integer
    Get
      Return _NumPadrao_ppl
    End Get
    Set(ByVal value As Integer)
      _NumPadrao_ppl = value
    End Set
  End Property


  ''' <summary>
  ''' Holds the cached column-name helper for this instance only. It stays Nothing until ColumnNames
  ''' first runs.
  ''' </summary>
  Private cid As _PlanProd.PlanProdColumnNames
  Public Function ColumnNames() As _PlanProd.PlanProdColumnNames
    ' The first call builds the helper and stores it, and each later call returns that same
    ' object. Every caller of one instance therefore shares a single helper.
    If cid Is Nothing Then cid = New _PlanProd.PlanProdColumnNames
    Return cid
  End Function

End Class
