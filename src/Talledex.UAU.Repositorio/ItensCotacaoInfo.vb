''' <summary>
''' Carries the values listed under LOJ.ItensCotacao as a mutable Info object that COM can see
''' through a generated dual interface. Unlike most similar classes, its fields are Protected, so
''' subclasses can work on the raw storage, nullables included. Eight values are nullable, and their
''' getters throw until assigned: Preco_item, Status_item, QtdeSolicit_item, QtdeCot_item, Ipi_item,
''' NForn_item, QtdeEnt_cfc and IntervEnt_cfc. FindByIns and FindByItem are predicate methods that
''' match on CodIns_item, for use with List(Of T).FindIndex and similar searches. ColumnNames
''' returns one cached column-name object per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensCotacaoInfo
   Inherits Talledex.UAU.DAL.Info

   ''' <summary>
   ''' Protected fields let a subclass read and write storage directly, bypassing the overridable
   ''' setters; this is also the only route by which a nullable field here can be set back to
   ''' Nothing after a setter has filled it.
   ''' </summary>
   Protected _Empresa_item as short
   Protected _NumCot_item as integer
   ''' <summary>
   ''' CodIns_item is the only value that FindByIns and FindByItem compare, so changing it changes
   ''' which list entries those predicates match.
   ''' </summary>
   Protected _CodIns_item as string
   Protected _CondPag_item as byte
   Protected _CodForn_item as integer
   ''' <summary>
   ''' Preco_item and the other nullable fields stay Nothing after the empty constructor until their
   ''' setters run; reading one earlier throws.
   ''' </summary>
   Protected _Preco_item as double?
   Protected _Status_item as byte?
   Protected _QtdeSolicit_item as double?
   Protected _QtdeCot_item as double?
   Protected _Unid_item as string
   Protected _Marca_item as string
   Protected _Ipi_item as double?
   Protected _NForn_item as byte?
   ''' <summary>
   ''' QtdeEnt_cfc and IntervEnt_cfc use a different suffix from the fields around them, but they
   ''' follow the same nullable Byte rules as NForn_item.
   ''' </summary>
   Protected _QtdeEnt_cfc as byte?
   Protected _IntervEnt_cfc as byte?
   Protected _CodMarca_Item as string
   ''' <summary>
   ''' PorcIpi_Item, PorcIcms_Item and ValorIcms_Item are plain Doubles that read 0 when unset,
   ''' whereas Ipi_item above is nullable and throws when unset.
   ''' </summary>
   Protected _PorcIpi_Item as double
   Protected _PorcIcms_Item as double
   Protected _ValorIcms_Item as double
   Protected _ItemCot_Item as short

   Public Sub New()

   End Sub

   ''' <summary>
   ''' Every nullable column is required here as a plain value, so an object built this way has all
   ''' eight nullable fields set; partial rows need the empty constructor.
   ''' </summary>
   Public Sub New(
      Empresa_item as short,
      NumCot_item as integer,
      CodIns_item as string,
      CondPag_item as byte,
      CodForn_item as integer,
      Preco_item as double,
      Status_item as byte,
      QtdeSolicit_item as double,
      QtdeCot_item as double,
      Unid_item as string,
      Marca_item as string,
      Ipi_item as double,
      NForn_item as byte,
      QtdeEnt_cfc as byte,
      IntervEnt_cfc as byte,
      CodMarca_Item as string,
      PorcIpi_Item as double,
      PorcIcms_Item as double,
      ValorIcms_Item as double,
      ItemCot_Item as short
      )

      Me.Empresa_item = Empresa_item
      Me.NumCot_item = NumCot_item
      Me.CodIns_item = CodIns_item
      Me.CondPag_item = CondPag_item
      Me.CodForn_item = CodForn_item
      ' The Preco_item setter wraps the Double, so from this point on, reading Preco_item returns
      ' the value instead of throwing.
      Me.Preco_item = Preco_item
      Me.Status_item = Status_item
      Me.QtdeSolicit_item = QtdeSolicit_item
      Me.QtdeCot_item = QtdeCot_item
      Me.Unid_item = Unid_item
      Me.Marca_item = Marca_item
      Me.Ipi_item = Ipi_item
      Me.NForn_item = NForn_item
      Me.QtdeEnt_cfc = QtdeEnt_cfc
      Me.IntervEnt_cfc = IntervEnt_cfc
      Me.CodMarca_Item = CodMarca_Item
      Me.PorcIpi_Item = PorcIpi_Item
      Me.PorcIcms_Item = PorcIcms_Item
      Me.ValorIcms_Item = ValorIcms_Item
      Me.ItemCot_Item = ItemCot_Item

   End Sub

   '''<summary>
   ''' LOJ.ItensCotacao.Empresa_item
   '''</summary>
   Public Overridable Property Empresa_item() As short
      Get
         Return _Empresa_item
      End Get
      Set(ByVal value As short)
         _Empresa_item = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacao.NumCot_item
   '''</summary>
   Public Overridable Property NumCot_item() As integer
      Get
         Return _NumCot_item
      End Get
      Set(ByVal value As integer)
         _NumCot_item = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacao.CodIns_item
   '''</summary>
   Public Overridable Property CodIns_item() As string
      Get
         Return _CodIns_item
      End Get
      Set(ByVal value As string)
         _CodIns_item = value
      End Set
   End Property

   '''<summary>
   ''' Predicate for List.FindIndex: True for the material whose code is this item's CodIns_item.
   '''</summary>
   Public Function FindByIns(ByVal insumo As InsumosGeralInfo) As Boolean
      ' Usable as a Predicate(Of InsumosGeralInfo), for example list.FindIndex(AddressOf
      ' cotItem.FindByIns). With CodIns_item "A10", the search returns the index of the first
      ' material whose Cod_ins equals "A10", or -1 when none does; a Nothing element in the list
      ' throws NullReferenceException here.
      Return insumo.Cod_ins = Me.CodIns_item
   End Function

   '''<summary>
   ''' Predicate for List.FindIndex: True for the item with this item's CodIns_item.
   '''</summary>
   Public Function FindByItem(ByVal item As ItensCotacaoInfo) As Boolean
      ' Matches on CodIns_item alone and ignores CodForn_item and NumCot_item. In a list holding
      ' the same material quoted by several suppliers, FindIndex therefore stops at the first of
      ' them, and an object always matches itself.
      Return item.CodIns_item = Me.CodIns_item
   End Function

   '''<summary>
   ''' LOJ.ItensCotacao.CondPag_item
   '''</summary>
   Public Overridable Property CondPag_item() As byte
      Get
         Return _CondPag_item
      End Get
      Set(ByVal value As byte)
         _CondPag_item = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacao.CodForn_item
   '''</summary>
   Public Overridable Property CodForn_item() As integer
      Get
         Return _CodForn_item
      End Get
      Set(ByVal value As integer)
         _CodForn_item = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacao.Preco_item
   '''</summary>
   Public Overridable Property Preco_item() As double
      Get
         ' .Value throws InvalidOperationException while _Preco_item is Nothing; a subclass can
         ' still reach the field directly to test HasValue.
         Return _Preco_item.Value
      End Get
      Set(ByVal value As double)
         _Preco_item = New System.Nullable(Of double)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacao.Status_item
   '''</summary>
   Public Overridable Property Status_item() As byte
      Get
         ' Same unset rule as Preco_item: this throws until Status_item has been assigned.
         Return _Status_item.Value
      End Get
      Set(ByVal value As byte)
         _Status_item = New System.Nullable(Of byte)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacao.QtdeSolicit_item
   '''</summary>
   Public Overridable Property QtdeSolicit_item() As double
      Get
         ' Both QtdeSolicit_item and QtdeCot_item must be set before they are read; neither falls
         ' back to 0.
         Return _QtdeSolicit_item.Value
      End Get
      Set(ByVal value As double)
         _QtdeSolicit_item = New System.Nullable(Of double)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacao.QtdeCot_item
   '''</summary>
   Public Overridable Property QtdeCot_item() As double
      Get
         Return _QtdeCot_item.Value
      End Get
      Set(ByVal value As double)
         _QtdeCot_item = New System.Nullable(Of double)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacao.Unid_item
   '''</summary>
   Public Overridable Property Unid_item() As string
      Get
         Return _Unid_item
      End Get
      Set(ByVal value As string)
         _Unid_item = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacao.Marca_item
   '''</summary>
   Public Overridable Property Marca_item() As string
      Get
         Return _Marca_item
      End Get
      Set(ByVal value As string)
         _Marca_item = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacao.Ipi_item
   '''</summary>
   Public Overridable Property Ipi_item() As double
      Get
         ' Unlike PorcIpi_Item, this getter throws when Ipi_item was never assigned.
         Return _Ipi_item.Value
      End Get
      Set(ByVal value As double)
         _Ipi_item = New System.Nullable(Of double)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacao.NForn_item
   '''</summary>
   Public Overridable Property NForn_item() As byte
      Get
         Return _NForn_item.Value
      End Get
      Set(ByVal value As byte)
         _NForn_item = New System.Nullable(Of byte)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacao.QtdeEnt_cfc
   '''</summary>
   Public Overridable Property QtdeEnt_cfc() As byte
      Get
         ' Throws while _QtdeEnt_cfc is Nothing; IntervEnt_cfc below follows the same rule.
         Return _QtdeEnt_cfc.Value
      End Get
      Set(ByVal value As byte)
         _QtdeEnt_cfc = New System.Nullable(Of byte)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacao.IntervEnt_cfc
   '''</summary>
   Public Overridable Property IntervEnt_cfc() As byte
      Get
         Return _IntervEnt_cfc.Value
      End Get
      Set(ByVal value As byte)
         _IntervEnt_cfc = New System.Nullable(Of byte)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacao.CodMarca_Item
   '''</summary>
   Public Overridable Property CodMarca_Item() As string
      Get
         Return _CodMarca_Item
      End Get
      Set(ByVal value As string)
         _CodMarca_Item = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacao.PorcIpi_Item
   '''</summary>
   Public Overridable Property PorcIpi_Item() As double
      Get
         Return _PorcIpi_Item
      End Get
      Set(ByVal value As double)
         _PorcIpi_Item = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacao.PorcIcms_Item
   '''</summary>
   Public Overridable Property PorcIcms_Item() As double
      Get
         Return _PorcIcms_Item
      End Get
      Set(ByVal value As double)
         _PorcIcms_Item = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacao.ValorIcms_Item
   '''</summary>
   Public Overridable Property ValorIcms_Item() As double
      Get
         Return _ValorIcms_Item
      End Get
      Set(ByVal value As double)
         _ValorIcms_Item = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacao.ItemCot_Item
   '''</summary>
   Public Overridable Property ItemCot_Item() As short
      Get
         Return _ItemCot_Item
      End Get
      Set(ByVal value As short)
         _ItemCot_Item = value
      End Set
   End Property

   ''' <summary>
   ''' The column-name object is created on the first call for each instance and then returned
   ''' unchanged, because a Static local in a non-Shared method lives per object.
   ''' </summary>
   Public Function ColumnNames() As _ItensCotacao.ItensCotacaoColumnNames
      Static _columnNames As _ItensCotacao.ItensCotacaoColumnNames
      If _columnNames Is Nothing Then
          _columnNames = new _ItensCotacao.ItensCotacaoColumnNames()
      End If
      Return _columnNames
   End Function

End Class
