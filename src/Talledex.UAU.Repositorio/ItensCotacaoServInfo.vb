''' <summary>
''' Carries the values listed under LOJ.ItensCotacaoServ as a mutable Info object that COM can see
''' through a generated dual interface. Its fields are Protected, so a subclass can use raw storage
''' without going through the setters. Five values are nullable, and their getters throw until
''' assigned: Preco_ItemServ, Status_ItemServ, QtdeCot_ItemServ, QtdeSolicit_ItemServ and
''' NForn_ItemServ. The remaining fields read their type defaults when unset. The full constructor
''' sets every value through the overridable properties, and ColumnNames returns one cached
''' column-name object per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensCotacaoServInfo
   Inherits Talledex.UAU.DAL.Info

   ''' <summary>
   ''' Protected storage lets subclasses skip the overridable setters, and it gives the only way to
   ''' return a nullable field here to Nothing once it has been filled.
   ''' </summary>
   Protected _Empresa_ItemServ as short
   Protected _NumCot_ItemServ as integer
   ''' <summary>
   ''' Serv_ItemServ and Unid_ItemServ are stored as given, Nothing included.
   ''' </summary>
   Protected _Serv_ItemServ as string
   Protected _CodForn_ItemServ as integer
   ''' <summary>
   ''' Preco_ItemServ and the other nullable fields stay Nothing until their setter or the full
   ''' constructor runs.
   ''' </summary>
   Protected _Preco_ItemServ as double?
   Protected _Status_ItemServ as byte?
   Protected _QtdeCot_ItemServ as double?
   Protected _QtdeSolicit_ItemServ as double?
   Protected _Unid_ItemServ as string
   Protected _NForn_ItemServ as byte?
   ''' <summary>
   ''' CondPag_ItemServ is a plain Byte, unlike NForn_ItemServ, so it reads 0 on an unfilled object
   ''' instead of throwing.
   ''' </summary>
   Protected _CondPag_ItemServ as byte
   ''' <summary>
   ''' ItemCot_ItemServ is a Short and reads 0 until assigned; the setter accepts any value in the
   ''' Short range.
   ''' </summary>
   Protected _ItemCot_ItemServ as short

   Public Sub New()

   End Sub

   ''' <summary>
   ''' Requires a plain value for every nullable column, so after this constructor all five nullable
   ''' fields have HasValue True; QtdeCot_ItemServ comes before QtdeSolicit_ItemServ in both the
   ''' parameter list and the assignments.
   ''' </summary>
   Public Sub New(
      Empresa_ItemServ as short,
      NumCot_ItemServ as integer,
      Serv_ItemServ as string,
      CodForn_ItemServ as integer,
      Preco_ItemServ as double,
      Status_ItemServ as byte,
      QtdeCot_ItemServ as double,
      QtdeSolicit_ItemServ as double,
      Unid_ItemServ as string,
      NForn_ItemServ as byte,
      CondPag_ItemServ as byte,
      ItemCot_ItemServ as short
      )

      Me.Empresa_ItemServ = Empresa_ItemServ
      Me.NumCot_ItemServ = NumCot_ItemServ
      Me.Serv_ItemServ = Serv_ItemServ
      Me.CodForn_ItemServ = CodForn_ItemServ
      ' From this point on, Preco_ItemServ holds a wrapped Double, and its getter returns the
      ' value instead of throwing.
      Me.Preco_ItemServ = Preco_ItemServ
      Me.Status_ItemServ = Status_ItemServ
      Me.QtdeCot_ItemServ = QtdeCot_ItemServ
      Me.QtdeSolicit_ItemServ = QtdeSolicit_ItemServ
      Me.Unid_ItemServ = Unid_ItemServ
      Me.NForn_ItemServ = NForn_ItemServ
      Me.CondPag_ItemServ = CondPag_ItemServ
      Me.ItemCot_ItemServ = ItemCot_ItemServ

   End Sub

   '''<summary>
   ''' LOJ.ItensCotacaoServ.Empresa_ItemServ
   '''</summary>
   Public Overridable Property Empresa_ItemServ() As short
      Get
         Return _Empresa_ItemServ
      End Get
      Set(ByVal value As short)
         _Empresa_ItemServ = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacaoServ.NumCot_ItemServ
   '''</summary>
   Public Overridable Property NumCot_ItemServ() As integer
      Get
         Return _NumCot_ItemServ
      End Get
      Set(ByVal value As integer)
         _NumCot_ItemServ = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacaoServ.Serv_ItemServ
   '''</summary>
   Public Overridable Property Serv_ItemServ() As string
      Get
         Return _Serv_ItemServ
      End Get
      Set(ByVal value As string)
         _Serv_ItemServ = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacaoServ.CodForn_ItemServ
   '''</summary>
   Public Overridable Property CodForn_ItemServ() As integer
      Get
         Return _CodForn_ItemServ
      End Get
      Set(ByVal value As integer)
         _CodForn_ItemServ = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacaoServ.Preco_ItemServ
   '''</summary>
   Public Overridable Property Preco_ItemServ() As double
      Get
         ' .Value throws InvalidOperationException while _Preco_ItemServ is Nothing, for example
         ' on a fresh object from the empty constructor.
         Return _Preco_ItemServ.Value
      End Get
      Set(ByVal value As double)
         _Preco_ItemServ = New System.Nullable(Of double)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacaoServ.Status_ItemServ
   '''</summary>
   Public Overridable Property Status_ItemServ() As byte
      Get
         ' Throws until Status_ItemServ is assigned; after that the setter only ever stores
         ' non-null values.
         Return _Status_ItemServ.Value
      End Get
      Set(ByVal value As byte)
         _Status_ItemServ = New System.Nullable(Of byte)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacaoServ.QtdeCot_ItemServ
   '''</summary>
   Public Overridable Property QtdeCot_ItemServ() As double
      Get
         ' QtdeCot_ItemServ and QtdeSolicit_ItemServ both throw when read before being set;
         ' neither returns 0 as a fallback.
         Return _QtdeCot_ItemServ.Value
      End Get
      Set(ByVal value As double)
         _QtdeCot_ItemServ = New System.Nullable(Of double)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacaoServ.QtdeSolicit_ItemServ
   '''</summary>
   Public Overridable Property QtdeSolicit_ItemServ() As double
      Get
         Return _QtdeSolicit_ItemServ.Value
      End Get
      Set(ByVal value As double)
         _QtdeSolicit_ItemServ = New System.Nullable(Of double)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacaoServ.Unid_ItemServ
   '''</summary>
   Public Overridable Property Unid_ItemServ() As string
      Get
         Return _Unid_ItemServ
      End Get
      Set(ByVal value As string)
         _Unid_ItemServ = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacaoServ.NForn_ItemServ
   '''</summary>
   Public Overridable Property NForn_ItemServ() As byte
      Get
         ' Same unset rule: NForn_ItemServ must be assigned before it is read.
         Return _NForn_ItemServ.Value
      End Get
      Set(ByVal value As byte)
         _NForn_ItemServ = New System.Nullable(Of byte)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacaoServ.CondPag_ItemServ
   '''</summary>
   Public Overridable Property CondPag_ItemServ() As byte
      Get
         Return _CondPag_ItemServ
      End Get
      Set(ByVal value As byte)
         _CondPag_ItemServ = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensCotacaoServ.ItemCot_ItemServ
   '''</summary>
   Public Overridable Property ItemCot_ItemServ() As short
      Get
         Return _ItemCot_ItemServ
      End Get
      Set(ByVal value As short)
         _ItemCot_ItemServ = value
      End Set
   End Property

   ''' <summary>
   ''' The first call on an instance creates the column-name object, and later calls on that same
   ''' instance return it, because a Static local in an instance method is kept per object.
   ''' </summary>
   Public Function ColumnNames() As _ItensCotacaoServ.ItensCotacaoServColumnNames
      Static _columnNames As _ItensCotacaoServ.ItensCotacaoServColumnNames
      If _columnNames Is Nothing Then
          _columnNames = new _ItensCotacaoServ.ItensCotacaoServColumnNames()
      End If
      Return _columnNames
   End Function

End Class
