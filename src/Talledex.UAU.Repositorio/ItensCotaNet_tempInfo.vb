''' <summary>
''' Carries the ten values listed under LOJ.ItensCotaNet_temp as a mutable Info object that COM can
''' see through a generated dual interface. All fields are plain types with no nullable wrappers.
''' Because of that, every getter returns something even on an object built with the empty
''' constructor: numbers read 0, strings read Nothing and DtGer_cotn reads Date.MinValue. The full
''' constructor assigns all ten values through the overridable properties, and ColumnNames returns
''' one cached column-name object per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensCotaNet_tempInfo
   Inherits Talledex.UAU.DAL.Info

   ''' <summary>
   ''' Numeric fields here start at 0, so Pedido_cotn and ItemPed_cotn read 0 on an unfilled object
   ''' and cannot be told apart from stored zeros.
   ''' </summary>
   Private _Empresa_cotn as short
   Private _Obra_cotn as string
   Private _NumCot_cotn as integer
   Private _CodIns_cotn as string
   ''' <summary>
   ''' Plain Date: it holds Date.MinValue until DtGer_cotn is assigned.
   ''' </summary>
   Private _DtGer_cotn as date
   ''' <summary>
   ''' Item_cotn is kept as a String, whereas ItemPed_cotn below is a Short; the class does not
   ''' convert between the two.
   ''' </summary>
   Private _Item_cotn as string
   Private _Pedido_cotn as integer
   ''' <summary>
   ''' Byte range 0 to 255 applies; a wider value has to be narrowed by the caller before the setter
   ''' receives it.
   ''' </summary>
   Private _Estoque_cotn as byte
   Private _Obs_cotn as string
   Private _ItemPed_cotn as short

   Public Sub New()

   End Sub

   ''' <summary>
   ''' Arguments go through the Overridable setters in declaration order, so an override of any of
   ''' them runs during construction.
   ''' </summary>
   Public Sub New(
      Empresa_cotn as short,
      Obra_cotn as string,
      NumCot_cotn as integer,
      CodIns_cotn as string,
      DtGer_cotn as date,
      Item_cotn as string,
      Pedido_cotn as integer,
      Estoque_cotn as byte,
      Obs_cotn as string,
      ItemPed_cotn as short
      )

      Me.Empresa_cotn = Empresa_cotn
      Me.Obra_cotn = Obra_cotn
      Me.NumCot_cotn = NumCot_cotn
      Me.CodIns_cotn = CodIns_cotn
      Me.DtGer_cotn = DtGer_cotn
      Me.Item_cotn = Item_cotn
      Me.Pedido_cotn = Pedido_cotn
      Me.Estoque_cotn = Estoque_cotn
      Me.Obs_cotn = Obs_cotn
      Me.ItemPed_cotn = ItemPed_cotn

   End Sub

   '''<summary>
   ''' LOJ.ItensCotaNet_temp.Empresa_cotn
   '''</summary>
   Public Overridable Property Empresa_cotn() As short
      Get
         Return _Empresa_cotn
      End Get
      Set(ByVal value As short)
         _Empresa_cotn = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotaNet_temp.Obra_cotn
   '''</summary>
   Public Overridable Property Obra_cotn() As string
      Get
         Return _Obra_cotn
      End Get
      Set(ByVal value As string)
         _Obra_cotn = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotaNet_temp.NumCot_cotn
   '''</summary>
   Public Overridable Property NumCot_cotn() As integer
      Get
         Return _NumCot_cotn
      End Get
      Set(ByVal value As integer)
         _NumCot_cotn = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotaNet_temp.CodIns_cotn
   '''</summary>
   Public Overridable Property CodIns_cotn() As string
      Get
         Return _CodIns_cotn
      End Get
      Set(ByVal value As string)
         _CodIns_cotn = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotaNet_temp.DtGer_cotn
   '''</summary>
   Public Overridable Property DtGer_cotn() As date
      Get
         Return _DtGer_cotn
      End Get
      Set(ByVal value As date)
         _DtGer_cotn = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotaNet_temp.Item_cotn
   '''</summary>
   Public Overridable Property Item_cotn() As string
      Get
         Return _Item_cotn
      End Get
      Set(ByVal value As string)
         _Item_cotn = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotaNet_temp.Pedido_cotn
   '''</summary>
   Public Overridable Property Pedido_cotn() As integer
      Get
         Return _Pedido_cotn
      End Get
      Set(ByVal value As integer)
         _Pedido_cotn = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotaNet_temp.Estoque_cotn
   '''</summary>
   Public Overridable Property Estoque_cotn() As byte
      Get
         Return _Estoque_cotn
      End Get
      Set(ByVal value As byte)
         _Estoque_cotn = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotaNet_temp.Obs_cotn
   '''</summary>
   Public Overridable Property Obs_cotn() As string
      Get
         Return _Obs_cotn
      End Get
      Set(ByVal value As string)
         _Obs_cotn = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotaNet_temp.ItemPed_cotn
   '''</summary>
   Public Overridable Property ItemPed_cotn() As short
      Get
         Return _ItemPed_cotn
      End Get
      Set(ByVal value As short)
         _ItemPed_cotn = value
      End Set
   End Property

   ''' <summary>
   ''' On the first call for this instance, _columnNames is Nothing and gets created; later calls
   ''' return the same object, since a Static local in an instance method is kept per object.
   ''' </summary>
   Public Function ColumnNames() As _ItensCotaNet_temp.ItensCotaNet_tempColumnNames
      Static _columnNames As _ItensCotaNet_temp.ItensCotaNet_tempColumnNames
      If _columnNames Is Nothing Then
          _columnNames = new _ItensCotaNet_temp.ItensCotaNet_tempColumnNames()
      End If
      Return _columnNames
   End Function

End Class
