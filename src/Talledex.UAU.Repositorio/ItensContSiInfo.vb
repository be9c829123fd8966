''' <summary>
''' Carries the values listed under LOJ.ItensContSi in one mutable object that inherits
''' Talledex.UAU.DAL.Info and is exposed to COM through a dual interface generated from its public
''' members. A caller fills it either setter by setter after the empty constructor, or all at once
''' through the full constructor, which passes each value through the overridable properties.
''' Total_ItSi is the only field kept as a nullable, so it alone has an unset state, and its getter
''' rejects that state. ColumnNames gives out a column-name object that each instance creates on
''' first use and keeps.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensContSiInfo
   Inherits Talledex.UAU.DAL.Info

   ''' <summary>
   ''' Non-nullable value fields start at 0 after the empty constructor, so an untouched
   ''' Empresa_ItSi or Porc_ItSi cannot be told apart from a real zero.
   ''' </summary>
   Private _Empresa_ItSi as short
   Private _Contrato_ItSi as integer
   Private _Item_ItSi as short
   ''' <summary>
   ''' String fields start as Nothing, and the setters store whatever they are given, Nothing
   ''' included, without trimming or checking it.
   ''' </summary>
   Private _Obra_ItSi as string
   Private _Ins_ItSi as string
   Private _Serv_ItSi as string
   Private _ItemPl_ItSi as string
   Private _Produto_ItSi as integer
   Private _ContratoPl_ItSi as integer
   Private _Porc_ItSi as double
   ''' <summary>
   ''' Stays Nothing until the Total_ItSi setter or the full constructor runs; because the field is
   ''' Private and the setter always wraps a value, nothing outside the class can make it Nothing
   ''' again.
   ''' </summary>
   Private _Total_ItSi as double?

   Public Sub New()

   End Sub

   ''' <summary>
   ''' Takes Total_ItSi as a plain Double, so an object built here always has the nullable field
   ''' set; each assignment goes through Me.Property, so a subclass override of a setter runs during
   ''' construction.
   ''' </summary>
   Public Sub New(
      Empresa_ItSi as short,
      Contrato_ItSi as integer,
      Item_ItSi as short,
      Obra_ItSi as string,
      Ins_ItSi as string,
      Serv_ItSi as string,
      ItemPl_ItSi as string,
      Produto_ItSi as integer,
      ContratoPl_ItSi as integer,
      Porc_ItSi as double,
      Total_ItSi as double
      )

      Me.Empresa_ItSi = Empresa_ItSi
      Me.Contrato_ItSi = Contrato_ItSi
      Me.Item_ItSi = Item_ItSi
      Me.Obra_ItSi = Obra_ItSi
      Me.Ins_ItSi = Ins_ItSi
      Me.Serv_ItSi = Serv_ItSi
      Me.ItemPl_ItSi = ItemPl_ItSi
      Me.Produto_ItSi = Produto_ItSi
      Me.ContratoPl_ItSi = ContratoPl_ItSi
      Me.Porc_ItSi = Porc_ItSi
      Me.Total_ItSi = Total_ItSi

   End Sub

   '''<summary>
   ''' LOJ.ItensContSi.Empresa_ItSi
   '''</summary>
   Public Overridable Property Empresa_ItSi() As short
      Get
         Return _Empresa_ItSi
      End Get
      Set(ByVal value As short)
         _Empresa_ItSi = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContSi.Contrato_ItSi
   '''</summary>
   Public Overridable Property Contrato_ItSi() As integer
      Get
         Return _Contrato_ItSi
      End Get
      Set(ByVal value As integer)
         _Contrato_ItSi = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContSi.Item_ItSi
   '''</summary>
   Public Overridable Property Item_ItSi() As short
      Get
         Return _Item_ItSi
      End Get
      Set(ByVal value As short)
         _Item_ItSi = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContSi.Obra_ItSi
   '''</summary>
   Public Overridable Property Obra_ItSi() As string
      Get
         Return _Obra_ItSi
      End Get
      Set(ByVal value As string)
         _Obra_ItSi = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContSi.Ins_ItSi
   '''</summary>
   Public Overridable Property Ins_ItSi() As string
      Get
         Return _Ins_ItSi
      End Get
      Set(ByVal value As string)
         _Ins_ItSi = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContSi.Serv_ItSi
   '''</summary>
   Public Overridable Property Serv_ItSi() As string
      Get
         Return _Serv_ItSi
      End Get
      Set(ByVal value As string)
         _Serv_ItSi = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContSi.ItemPl_ItSi
   '''</summary>
   Public Overridable Property ItemPl_ItSi() As string
      Get
         Return _ItemPl_ItSi
      End Get
      Set(ByVal value As string)
         _ItemPl_ItSi = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContSi.Produto_ItSi
   '''</summary>
   Public Overridable Property Produto_ItSi() As integer
      Get
         Return _Produto_ItSi
      End Get
      Set(ByVal value As integer)
         _Produto_ItSi = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContSi.ContratoPl_ItSi
   '''</summary>
   Public Overridable Property ContratoPl_ItSi() As integer
      Get
         Return _ContratoPl_ItSi
      End Get
      Set(ByVal value As integer)
         _ContratoPl_ItSi = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContSi.Porc_ItSi
   '''</summary>
   Public Overridable Property Porc_ItSi() As double
      Get
         Return _Porc_ItSi
      End Get
      Set(ByVal value As double)
         _Porc_ItSi = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContSi.Total_ItSi
   '''</summary>
   Public Overridable Property Total_ItSi() As double
      Get
         ' .Value throws InvalidOperationException while the field is Nothing, which is the case
         ' after the empty constructor until Total_ItSi is assigned.
         Return _Total_ItSi.Value
      End Get
      Set(ByVal value As double)
         ' For example, assigning 12.5 leaves the field with HasValue True and Value 12.5, and
         ' later reads return 12.5.
         _Total_ItSi = New System.Nullable(Of double)(value)
      End Set
   End Property

   ''' <summary>
   ''' A Static local in a non-Shared VB method is stored per object, so each ItensContSiInfo
   ''' creates its own column-name object on the first call and returns that same object on every
   ''' later call.
   ''' </summary>
   Public Function ColumnNames() As _ItensContSi.ItensContSiColumnNames
      Static _columnNames As _ItensContSi.ItensContSiColumnNames
      ' Nothing here means this is the first call on this instance; every later call skips the
      ' construction.
      If _columnNames Is Nothing Then
          _columnNames = new _ItensContSi.ItensContSiColumnNames()
      End If
      Return _columnNames
   End Function

End Class
