' Holds 15 values in private fields exposed by Overridable properties that only read or write
' them. Four of them (Qtde, Preco, Origem and Reaj) are kept in nullable fields behind plain-typed
' properties. After New() alone, reading any of those four throws until a value is assigned, while
' the rest return defaults. The full constructor assigns all 15, so an object built with it has
' every getter readable. ColumnNames returns a per-instance cached column-names object.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports _ItensContratoHist

''' <summary>
''' AutoDual exposes the public members as a COM dual interface, so member changes affect COM
''' callers.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ItensContratoHistInfo
   Inherits Info

   #Region " Fields "

   Private _Empresa_itensHist As Int16
   Private _Contrato_itensHist As Int32
   Private _NumHist_itenshist As Int32
   Private _Item_itensHist As Int16
   Private _Serv_itensHist As String
   Private _Descr_itensHist As String
   Private _Unid_itensHist As String
   ''' <summary>
   ''' These four nullable fields are empty until their setters or the full constructor assign them.
   ''' For example, Reaj_itensHist = 0 stores a value, so the getter returns 0.
   ''' </summary>
   Private _Qtde_itensHist As Double?
   Private _Preco_itensHist As Double?
   Private _Origem_itensHist As Byte?
   Private _Reaj_itensHist As Int16?
   Private _Cap_itensHist As String
   Private _Categ_itensHist As String
   ''' <summary>
   ''' The Boolean field defaults to False and the Double field to 0.0 when not assigned.
   ''' </summary>
   Private _TipoServMat_ItensHist As Boolean
   Private _SaldoMedicao_ItensHist As Double

   #End Region

   #Region " Constructors "

   ''' <summary>
   ''' The four nullable-backed properties must be set before they are read. The remaining fields
   ''' keep 0, False or Nothing.
   ''' </summary>
   Public Sub New()
   End Sub

   ''' <summary>
   ''' Routes each argument through its Overridable setter, so subclass overrides run during
   ''' construction. After this call all four nullable fields hold values.
   ''' </summary>
   Public Sub New( _
    ByVal Empresa_itensHist As Int16, _
    ByVal Contrato_itensHist As Int32, _
    ByVal NumHist_itenshist As Int32, _
    ByVal Item_itensHist As Int16, _
    ByVal Serv_itensHist As String, _
    ByVal Descr_itensHist As String, _
    ByVal Unid_itensHist As String, _
    ByVal Qtde_itensHist As Double, _
    ByVal Preco_itensHist As Double, _
    ByVal Origem_itensHist As Byte, _
    ByVal Reaj_itensHist As Int16, _
    ByVal Cap_itensHist As String, _
    ByVal Categ_itensHist As String, _
    ByVal TipoServMat_ItensHist As Boolean, _
    ByVal SaldoMedicao_ItensHist As Double)
      Me.Empresa_itensHist = Empresa_itensHist
      Me.Contrato_itensHist = Contrato_itensHist
      Me.NumHist_itenshist = NumHist_itenshist
      Me.Item_itensHist = Item_itensHist
      Me.Serv_itensHist = Serv_itensHist
      Me.Descr_itensHist = Descr_itensHist
      Me.Unid_itensHist = Unid_itensHist
      Me.Qtde_itensHist = Qtde_itensHist
      Me.Preco_itensHist = Preco_itensHist
      Me.Origem_itensHist = Origem_itensHist
      Me.Reaj_itensHist = Reaj_itensHist
      Me.Cap_itensHist = Cap_itensHist
      Me.Categ_itensHist = Categ_itensHist
      Me.TipoServMat_ItensHist = TipoServMat_ItensHist
      Me.SaldoMedicao_ItensHist = SaldoMedicao_ItensHist
   End Sub

   #End Region

   #Region " Public Properties "

   Public Overridable Property Empresa_itensHist() As Int16
      Get
         Return _Empresa_itensHist
      End Get
      Set(ByVal Value As Int16)
         _Empresa_itensHist = Value
      End Set
   End Property

   Public Overridable Property Contrato_itensHist() As Int32
      Get
         Return _Contrato_itensHist
      End Get
      Set(ByVal Value As Int32)
         _Contrato_itensHist = Value
      End Set
   End Property

   Public Overridable Property NumHist_itenshist() As Int32
      Get
         Return _NumHist_itenshist
      End Get
      Set(ByVal Value As Int32)
         _NumHist_itenshist = Value
      End Set
   End Property

   Public Overridable Property Item_itensHist() As Int16
      Get
         Return _Item_itensHist
      End Get
      Set(ByVal Value As Int16)
         _Item_itensHist = Value
      End Set
   End Property

   Public Overridable Property Serv_itensHist() As String
      Get
         Return _Serv_itensHist
      End Get
      Set(ByVal Value As String)
         _Serv_itensHist = Value
      End Set
   End Property

   Public Overridable Property Descr_itensHist() As String
      Get
         Return _Descr_itensHist
      End Get
      Set(ByVal Value As String)
         _Descr_itensHist = Value
      End Set
   End Property

   Public Overridable Property Unid_itensHist() As String
      Get
         Return _Unid_itensHist
      End Get
      Set(ByVal Value As String)
         _Unid_itensHist = Value
      End Set
   End Property

   ''' <summary>
   ''' .Value throws InvalidOperationException when the nullable field was never assigned. The same
   ''' applies to Preco, Origem and Reaj below.
   ''' </summary>
   Public Overridable Property Qtde_itensHist() As Double
      Get
         Return _Qtde_itensHist.Value
      End Get
      Set(ByVal Value As Double)
         _Qtde_itensHist = Value
      End Set
   End Property

   Public Overridable Property Preco_itensHist() As Double
      Get
         Return _Preco_itensHist.Value
      End Get
      Set(ByVal Value As Double)
         _Preco_itensHist = Value
      End Set
   End Property

   Public Overridable Property Origem_itensHist() As Byte
      Get
         Return _Origem_itensHist.Value
      End Get
      Set(ByVal Value As Byte)
         _Origem_itensHist = Value
      End Set
   End Property

   Public Overridable Property Reaj_itensHist() As Int16
      Get
         Return _Reaj_itensHist.Value
      End Get
      Set(ByVal Value As Int16)
         _Reaj_itensHist = Value
      End Set
   End Property

   Public Overridable Property Cap_itensHist() As String
      Get
         Return _Cap_itensHist
      End Get
      Set(ByVal Value As String)
         _Cap_itensHist = Value
      End Set
   End Property

   Public Overridable Property Categ_itensHist() As String
      Get
         Return _Categ_itensHist
      End Get
      Set(ByVal Value As String)
         _Categ_itensHist = Value
      End Set
   End Property

   Public Overridable Property TipoServMat_ItensHist() As Boolean
      Get
         Return _TipoServMat_ItensHist
      End Get
      Set(ByVal Value As Boolean)
         _TipoServMat_ItensHist = Value
      End Set
   End Property

   Public Overridable Property SaldoMedicao_ItensHist() As Double
      Get
         Return _SaldoMedicao_ItensHist
      End Get
      Set(ByVal Value As Double)
         _SaldoMedicao_ItensHist = Value
      End Set
   End Property

#End Region

   ''' <summary>
   ''' The Static local gives each instance one column-names object, made on the first call and
   ''' returned unchanged afterwards.
   ''' </summary>
   Public Function ColumnNames() As ItensContratoHistColumnNames
      Static cachedColumnNames As ItensContratoHistColumnNames
      If cachedColumnNames Is Nothing Then
         cachedColumnNames = New ItensContratoHistColumnNames
      End If
      Return cachedColumnNames
   End Function

End Class
