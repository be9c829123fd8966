' Holds one row of a standard product plan in memory. Its columns are those of PlanProdInfo
' without Empresa_ppl, Obra_ppl and NumPadrao_ppl, with Num_ppl placed first. Values live in
' protected backing fields behind overridable properties, and the full constructor sets them all
' in one call. Nullable columns are unwrapped by their plain-typed properties, so they must be
' assigned before they are read. ColumnNames lazily builds a column-name helper and then returns
' the same object on every later call.
Imports Talledex.UAU.DAL

''' <summary>
''' The dual class interface generated for COM follows the public member list. Changing that list
''' changes what COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanProdPadraoInfo
  Inherits Info

  ''' <summary>
  ''' The fields are Protected, so a derived class can bypass the setters and put Nothing back into
  ''' the Nullable fields.
  ''' </summary>
  Protected _Num_ppl As Integer
  Protected _Prod_ppl As Integer
  Protected _Contrato_ppl As Integer
  Protected _Item_ppl As String
  ''' <summary>
  ''' From here on, each Nullable field stays empty under the parameterless constructor. Its getter
  ''' converts with a narrowing conversion that raises InvalidOperationException on an empty value.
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

  ''' <summary>
  ''' Leaves Num_ppl and the other numbers at 0, the strings at Nothing, ProdutoRateioPadrao_ppl at
  ''' False and every Nullable field empty.
  ''' </summary>
  Public Sub New()
  End Sub

  ''' <summary>
  ''' Each value passes through its property, so derived setter overrides run here. Because every
  ''' argument is a plain value, no Nullable field stays empty after this constructor.
  ''' </summary>
  Public Sub New(ByVal Num_ppl As Integer, ByVal Prod_ppl As Integer, ByVal Contrato_ppl As Integer, ByVal Item_ppl As String, ByVal Dini_ppl As Date, ByVal Dfim_ppl As Date, ByVal Descricao_ppl As String, ByVal Unid_ppl As String, ByVal Qtde_ppl As Double, ByVal QtdeVen_ppl As Double, ByVal Controle_ppl As Byte, ByVal Tipo_ppl As String, ByVal CodPes_ppl As Integer, ByVal Anexos_ppl As Byte, ByVal PorcentComissao_ppl As Double, ByVal CatProd_ppl As String, ByVal ProdutoRateioPadrao_ppl As Boolean, ByVal AtInat_ppl As Byte)
    Me.Num_ppl = Num_ppl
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
  End Sub

  Public Overridable Property Num_ppl() As Integer
    Get
      Return _Num_ppl
    End Get
    Set(ByVal value As Integer)
      _Num_ppl = value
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
      ' Reading Dini_ppl before any date is set raises InvalidOperationException, because the
      ' empty Nullable cannot be unwrapped into a Date.
      Return _Dini_ppl
    End Get
    Set(ByVal value As Date)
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
      ' The same unwrap applies to quantities: an unset Qtde_ppl throws instead of yielding 0.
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


  ''' <summary>
  ''' Holds the per-instance cache for the helper that ColumnNames returns.
  ''' </summary>
  Private cie As _PlanProdPadrao.PlanProdPadraoColumnNames
  Public Function ColumnNames() As _PlanProdPadrao.PlanProdPadraoColumnNames
    ' Built on the first call only, so each call on one instance returns the identical helper
    ' object.
    If cie Is Nothing Then cie = New _PlanProdPadrao.PlanProdPadraoColumnNames
    Return cie
  End Function

End Class
