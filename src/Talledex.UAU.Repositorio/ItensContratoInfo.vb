''' <summary>
''' Carries the values listed under LOJ.ItensContrato for one contract item as a mutable Info object
''' that COM can see through a generated dual interface. An object is filled through the empty
''' constructor followed by setters, or through the full constructor, which sends every argument
''' through the overridable properties. Four of the fields (Qtde_itens, Preco_itens, Origem_itens,
''' Reaj_itens) are stored as nullables, and their getters demand a value. Every other field falls
''' back to its type default when it has not been set. ColumnNames returns a column-name object that
''' each instance creates once and then reuses.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensContratoInfo
   Inherits Talledex.UAU.DAL.Info

   ''' <summary>
   ''' Plain value fields read 0 after the empty constructor; no field here records whether it was
   ''' ever set.
   ''' </summary>
   Private _Empresa_itens as short
   Private _Contrato_itens as integer
   Private _Item_itens as short
   ''' <summary>
   ''' Serv_itens, Descr_itens, Unid_itens, Cap_itens and Categ_itens are stored as given, Nothing
   ''' and any length included.
   ''' </summary>
   Private _Serv_itens as string
   Private _Descr_itens as string
   Private _Unid_itens as string
   ''' <summary>
   ''' This field and the next three stay Nothing until assigned; the getters do not fall back to a
   ''' default, so reading one that is still unset fails instead of returning 0.
   ''' </summary>
   Private _Qtde_itens as double?
   Private _Preco_itens as double?
   Private _Origem_itens as byte?
   Private _Reaj_itens as short?
   Private _Cap_itens as string
   Private _Categ_itens as string
   ''' <summary>
   ''' Defaults to False after the empty constructor, so an object that was never filled reads as
   ''' False and not as unknown.
   ''' </summary>
   Private _TipoServMat_Itens as boolean
   ''' <summary>
   ''' This is a plain Double, unlike Qtde_itens and Preco_itens, so it reads 0 when never set
   ''' instead of throwing.
   ''' </summary>
   Private _SaldoMedicao_Itens as double

   Public Sub New()

   End Sub

   ''' <summary>
   ''' Every parameter is non-nullable, so after this constructor all four nullable fields hold
   ''' values; the overridable setters, not the fields, receive each argument.
   ''' </summary>
   Public Sub New(
      Empresa_itens as short,
      Contrato_itens as integer,
      Item_itens as short,
      Serv_itens as string,
      Descr_itens as string,
      Unid_itens as string,
      Qtde_itens as double,
      Preco_itens as double,
      Origem_itens as byte,
      Reaj_itens as short,
      Cap_itens as string,
      Categ_itens as string,
      TipoServMat_Itens as boolean,
      SaldoMedicao_Itens as double
      )

      Me.Empresa_itens = Empresa_itens
      Me.Contrato_itens = Contrato_itens
      Me.Item_itens = Item_itens
      Me.Serv_itens = Serv_itens
      Me.Descr_itens = Descr_itens
      Me.Unid_itens = Unid_itens
      ' Qtde_itens and the three nullable properties after it wrap their argument here, for
      ' example Preco_itens = 3.75 stores a nullable whose HasValue is True.
      Me.Qtde_itens = Qtde_itens
      Me.Preco_itens = Preco_itens
      Me.Origem_itens = Origem_itens
      Me.Reaj_itens = Reaj_itens
      Me.Cap_itens = Cap_itens
      Me.Categ_itens = Categ_itens
      Me.TipoServMat_Itens = TipoServMat_Itens
      Me.SaldoMedicao_Itens = SaldoMedicao_Itens

   End Sub

   '''<summary>
   ''' LOJ.ItensContrato.Empresa_itens
   '''</summary>
   Public Overridable Property Empresa_itens() As short
      Get
         Return _Empresa_itens
      End Get
      Set(ByVal value As short)
         _Empresa_itens = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContrato.Contrato_itens
   '''</summary>
   Public Overridable Property Contrato_itens() As integer
      Get
         Return _Contrato_itens
      End Get
      Set(ByVal value As integer)
         _Contrato_itens = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContrato.Item_itens
   '''</summary>
   Public Overridable Property Item_itens() As short
      Get
         Return _Item_itens
      End Get
      Set(ByVal value As short)
         _Item_itens = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContrato.Serv_itens
   '''</summary>
   Public Overridable Property Serv_itens() As string
      Get
         Return _Serv_itens
      End Get
      Set(ByVal value As string)
         _Serv_itens = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContrato.Descr_itens
   '''</summary>
   Public Overridable Property Descr_itens() As string
      Get
         Return _Descr_itens
      End Get
      Set(ByVal value As string)
         _Descr_itens = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContrato.Unid_itens
   '''</summary>
   Public Overridable Property Unid_itens() As string
      Get
         Return _Unid_itens
      End Get
      Set(ByVal value As string)
         _Unid_itens = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContrato.Qtde_itens
   '''</summary>
   Public Overridable Property Qtde_itens() As double
      Get
         ' .Value throws InvalidOperationException when _Qtde_itens is Nothing, so assign
         ' Qtde_itens or use the full constructor before reading it.
         Return _Qtde_itens.Value
      End Get
      Set(ByVal value As double)
         _Qtde_itens = New System.Nullable(Of double)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContrato.Preco_itens
   '''</summary>
   Public Overridable Property Preco_itens() As double
      Get
         ' Same rule as Qtde_itens: on an object made with the empty constructor this read throws
         ' until Preco_itens is assigned.
         Return _Preco_itens.Value
      End Get
      Set(ByVal value As double)
         _Preco_itens = New System.Nullable(Of double)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContrato.Origem_itens
   '''</summary>
   Public Overridable Property Origem_itens() As byte
      Get
         ' Returns the Byte inside the nullable and throws while it is still Nothing; the setter
         ' can only store values from 0 to 255.
         Return _Origem_itens.Value
      End Get
      Set(ByVal value As byte)
         _Origem_itens = New System.Nullable(Of byte)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContrato.Reaj_itens
   '''</summary>
   Public Overridable Property Reaj_itens() As short
      Get
         ' Throws InvalidOperationException until Reaj_itens has been set once; after that the
         ' read cannot fail, because the setter never stores Nothing.
         Return _Reaj_itens.Value
      End Get
      Set(ByVal value As short)
         _Reaj_itens = New System.Nullable(Of short)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContrato.Cap_itens
   '''</summary>
   Public Overridable Property Cap_itens() As string
      Get
         Return _Cap_itens
      End Get
      Set(ByVal value As string)
         _Cap_itens = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContrato.Categ_itens
   '''</summary>
   Public Overridable Property Categ_itens() As string
      Get
         Return _Categ_itens
      End Get
      Set(ByVal value As string)
         _Categ_itens = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContrato.TipoServMat_Itens
   '''</summary>
   Public Overridable Property TipoServMat_Itens() As boolean
      Get
         Return _TipoServMat_Itens
      End Get
      Set(ByVal value As boolean)
         _TipoServMat_Itens = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContrato.SaldoMedicao_Itens
   '''</summary>
   Public Overridable Property SaldoMedicao_Itens() As double
      Get
         Return _SaldoMedicao_Itens
      End Get
      Set(ByVal value As double)
         _SaldoMedicao_Itens = value
      End Set
   End Property

   ''' <summary>
   ''' Because the Static local belongs to the instance, two ItensContratoInfo objects each build
   ''' their own column-name object, and repeated calls on one object return that same object.
   ''' </summary>
   Public Function ColumnNames() As _ItensContrato.ItensContratoColumnNames
      Static _columnNames As _ItensContrato.ItensContratoColumnNames
      If _columnNames Is Nothing Then
          _columnNames = new _ItensContrato.ItensContratoColumnNames()
      End If
      Return _columnNames
   End Function

End Class
