''' <summary>
''' Carries the six values listed under LOJ.ItensContratoVinculoAcomp as a mutable Info object that
''' COM can see through a generated dual interface. None of its fields is nullable, so every getter
''' returns a value even on an object built with the empty constructor. On such an object the
''' integers and Empresa_icva read 0 and QtdeAplic_icva reads 0.0. The full constructor sets all six
''' values through the overridable properties, and ColumnNames gives each instance one cached
''' column-name object.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensContratoVinculoAcompInfo
   Inherits Talledex.UAU.DAL.Info

   ''' <summary>
   ''' After the empty constructor this and every other field read 0, so a loader that skips a
   ''' column leaves a zero that looks like real data.
   ''' </summary>
   Private _NumIcv_icva as integer
   Private _Empresa_icva as short
   Private _Contrato_icva as integer
   Private _CodAec_icva as integer
   ''' <summary>
   ''' A Double with no rounding or range check; negative and fractional quantities are stored
   ''' exactly as passed.
   ''' </summary>
   Private _QtdeAplic_icva as double
   Private _CodMatAec_icva as integer

   Public Sub New()

   End Sub

   ''' <summary>
   ''' Assigns through the Overridable properties in declaration order, so a subclass that overrides
   ''' a setter sees its calls run during construction, in that same order.
   ''' </summary>
   Public Sub New(
      NumIcv_icva as integer,
      Empresa_icva as short,
      Contrato_icva as integer,
      CodAec_icva as integer,
      QtdeAplic_icva as double,
      CodMatAec_icva as integer
      )

      Me.NumIcv_icva = NumIcv_icva
      Me.Empresa_icva = Empresa_icva
      Me.Contrato_icva = Contrato_icva
      Me.CodAec_icva = CodAec_icva
      Me.QtdeAplic_icva = QtdeAplic_icva
      Me.CodMatAec_icva = CodMatAec_icva

   End Sub

   '''<summary>
   ''' LOJ.ItensContratoVinculoAcomp.NumIcv_icva
   '''</summary>
   Public Overridable Property NumIcv_icva() As integer
      Get
         Return _NumIcv_icva
      End Get
      Set(ByVal value As integer)
         _NumIcv_icva = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContratoVinculoAcomp.Empresa_icva
   '''</summary>
   Public Overridable Property Empresa_icva() As short
      Get
         Return _Empresa_icva
      End Get
      Set(ByVal value As short)
         _Empresa_icva = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContratoVinculoAcomp.Contrato_icva
   '''</summary>
   Public Overridable Property Contrato_icva() As integer
      Get
         Return _Contrato_icva
      End Get
      Set(ByVal value As integer)
         _Contrato_icva = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContratoVinculoAcomp.CodAec_icva
   '''</summary>
   Public Overridable Property CodAec_icva() As integer
      Get
         Return _CodAec_icva
      End Get
      Set(ByVal value As integer)
         _CodAec_icva = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContratoVinculoAcomp.QtdeAplic_icva
   '''</summary>
   Public Overridable Property QtdeAplic_icva() As double
      Get
         Return _QtdeAplic_icva
      End Get
      Set(ByVal value As double)
         _QtdeAplic_icva = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensContratoVinculoAcomp.CodMatAec_icva
   '''</summary>
   Public Overridable Property CodMatAec_icva() As integer
      Get
         Return _CodMatAec_icva
      End Get
      Set(ByVal value As integer)
         _CodMatAec_icva = value
      End Set
   End Property

   ''' <summary>
   ''' Creates the column-name object on the first call for this instance and returns it again on
   ''' every later call, because a Static local in an instance method lives once per object.
   ''' </summary>
   Public Function ColumnNames() As _ItensContratoVinculoAcomp.ItensContratoVinculoAcompColumnNames
      Static _columnNames As _ItensContratoVinculoAcomp.ItensContratoVinculoAcompColumnNames
      If _columnNames Is Nothing Then
          _columnNames = new _ItensContratoVinculoAcomp.ItensContratoVinculoAcompColumnNames()
      End If
      Return _columnNames
   End Function

End Class
