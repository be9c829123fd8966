''' <summary>
''' Carries the values listed under LOJ.ItensContratoVinculo as a mutable Info object that COM can
''' see through a generated dual interface. Num_icv, UsrCad_icv and DataCad_icv are plain fields.
''' Empresa_icv, Contrato_icv, ItemMat_icv and ItemServ_icv are nullables whose getters demand that
''' a value was assigned. The full constructor takes every value as non-nullable, so it always
''' leaves all four set. ColumnNames returns one cached column-name object per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensContratoVinculoInfo
   Inherits Talledex.UAU.DAL.Info

   Private _Num_icv as integer
   ''' <summary>
   ''' Empresa_icv, Contrato_icv, ItemMat_icv and ItemServ_icv stay Nothing after the empty
   ''' constructor and become non-null only through their setters.
   ''' </summary>
   Private _Empresa_icv as short?
   Private _Contrato_icv as integer?
   Private _ItemMat_icv as short?
   Private _ItemServ_icv as short?
   Private _UsrCad_icv as string
   ''' <summary>
   ''' Date is a value type, so after the empty constructor this reads as Date.MinValue instead of
   ''' signalling that it is missing.
   ''' </summary>
   Private _DataCad_icv as date

   Public Sub New()

   End Sub

   ''' <summary>
   ''' Because ItemMat_icv and ItemServ_icv are both required here, an object built this way always
   ''' has both item numbers set; to leave one unset, use the empty constructor instead.
   ''' </summary>
   Public Sub New(
      Num_icv as integer,
      Empresa_icv as short,
      Contrato_icv as integer,
      ItemMat_icv as short,
      ItemServ_icv as short,
      UsrCad_icv as string,
      DataCad_icv as date
      )

      Me.Num_icv = Num_icv
      Me.Empresa_icv = Empresa_icv
      Me.Contrato_icv = Contrato_icv
      Me.ItemMat_icv = ItemMat_icv
      Me.ItemServ_icv = ItemServ_icv
      Me.UsrCad_icv = UsrCad_icv
      Me.DataCad_icv = DataCad_icv

   End Sub

   '''<summary>
   ''' LOJ.ItensContratoVinculo.Num_icv
   '''</summary>
   Public Overridable Property Num_icv() As integer
      Get
         Return _Num_icv
      End Get
      Set(ByVal value As integer)
         _Num_icv = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContratoVinculo.Empresa_icv
   '''</summary>
   Public Overridable Property Empresa_icv() As short
      Get
         ' .Value throws InvalidOperationException when Empresa_icv was never assigned;
         ' Contrato_icv, ItemMat_icv and ItemServ_icv below behave the same way.
         Return _Empresa_icv.Value
      End Get
      Set(ByVal value As short)
         ' The setter always wraps its argument, so once assigned the field cannot go back to
         ' Nothing through the public surface.
         _Empresa_icv = New System.Nullable(Of short)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContratoVinculo.Contrato_icv
   '''</summary>
   Public Overridable Property Contrato_icv() As integer
      Get
         Return _Contrato_icv.Value
      End Get
      Set(ByVal value As integer)
         _Contrato_icv = New System.Nullable(Of integer)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContratoVinculo.ItemMat_icv
   '''</summary>
   Public Overridable Property ItemMat_icv() As short
      Get
         Return _ItemMat_icv.Value
      End Get
      Set(ByVal value As short)
         _ItemMat_icv = New System.Nullable(Of short)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContratoVinculo.ItemServ_icv
   '''</summary>
   Public Overridable Property ItemServ_icv() As short
      Get
         Return _ItemServ_icv.Value
      End Get
      Set(ByVal value As short)
         _ItemServ_icv = New System.Nullable(Of short)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContratoVinculo.UsrCad_icv
   '''</summary>
   Public Overridable Property UsrCad_icv() As string
      Get
         Return _UsrCad_icv
      End Get
      Set(ByVal value As string)
         _UsrCad_icv = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContratoVinculo.DataCad_icv
   '''</summary>
   Public Overridable Property DataCad_icv() As date
      Get
         Return _DataCad_icv
      End Get
      Set(ByVal value As date)
         _DataCad_icv = value
      End Set
   End Property

   ''' <summary>
   ''' Each ItensContratoVinculoInfo creates its column-name object on the first call and returns
   ''' the same object from then on.
   ''' </summary>
   Public Function ColumnNames() As _ItensContratoVinculo.ItensContratoVinculoColumnNames
      Static _columnNames As _ItensContratoVinculo.ItensContratoVinculoColumnNames
      If _columnNames Is Nothing Then
          _columnNames = new _ItensContratoVinculo.ItensContratoVinculoColumnNames()
      End If
      Return _columnNames
   End Function

End Class
