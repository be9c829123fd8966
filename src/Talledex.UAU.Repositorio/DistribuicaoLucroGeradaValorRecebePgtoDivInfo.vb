' Holds fifteen values for one record in Private fields behind Overridable properties that store
' and return them unchanged. Two fields, _Iddlgv_dlgvr and _Empresa_dlgvr, are nullable Integers
' exposed as plain Integer properties, so they lack a value only until first set. The full
' constructor fills all fifteen through the properties in declaration order. ColumnNames lazily
' creates one _DistribuicaoLucroGeradaValorRecebePgtoDiv ColumnNames object per instance and
' reuses it.
Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DistribuicaoLucroGeradaValorRecebePgtoDivInfo
Inherits Info

#Region "String constants"

      	 
#End Region

#Region "Campos privados"

       Private _Id_dlgvr As Integer
       ''' <summary>
       ''' Both nullable fields start as Nothing. Their Integer setters and the full constructor
       ''' always store a value, so once set neither returns to Nothing through this class.
       ''' </summary>
       Private _Iddlgv_dlgvr As Integer?
       Private _Empresa_dlgvr As Integer?
       Private _Obra_dlgvr As String
       Private _NumVend_dlgvr As Integer
       ''' <summary>
       ''' NumParc_dlgvr and NumParcGer_dlgvr are separate Integers; nothing here derives one from
       ''' the other.
       ''' </summary>
       Private _NumParc_dlgvr As Integer
       Private _NumParcGer_dlgvr As Integer
       ''' <summary>
       ''' Tipo_dlgvr and TipoRpg_dlgvr are free Strings, with no length, case or allowed-value
       ''' check, and they stay Nothing after the empty constructor.
       ''' </summary>
       Private _Tipo_dlgvr As String
       Private _NumReceb_dlgvr As Integer
       Private _TipoRpg_dlgvr As String
       Private _NumCont_dlgvr As Integer
       ''' <summary>
       ''' DataReceita_dlgvr holds Date.MinValue on an instance from the empty constructor, since
       ''' Date is a value type.
       ''' </summary>
       Private _DataReceita_dlgvr As Date
       ''' <summary>
       ''' PercentValor_dlgvr is stored as given with no range check, so 15 and 0.15 are both
       ''' accepted; the class does not fix a scale.
       ''' </summary>
       Private _PercentValor_dlgvr As Double
       Private _Banco_dlgvr As Integer
       Private _Conta_dlgvr As String
#End Region

#Region "Construtores"

   Public Sub New()
   End Sub

   ''' <summary>
   ''' Each argument goes through its Overridable property, so an overriding setter in a derived
   ''' class runs here, before that class's constructor body. The two nullable fields always end
   ''' with a value.
   ''' </summary>
   Public Sub New(ByVal Id_dlgvr As Integer, ByVal Iddlgv_dlgvr As Integer, ByVal Empresa_dlgvr As Integer, ByVal Obra_dlgvr As String, ByVal NumVend_dlgvr As Integer, ByVal NumParc_dlgvr As Integer, ByVal NumParcGer_dlgvr As Integer, ByVal Tipo_dlgvr As String, ByVal NumReceb_dlgvr As Integer, ByVal TipoRpg_dlgvr As String, ByVal NumCont_dlgvr As Integer, ByVal DataReceita_dlgvr As Date, ByVal PercentValor_dlgvr As Double, ByVal Banco_dlgvr As Integer, ByVal Conta_dlgvr As String)

       Me.Id_dlgvr = Id_dlgvr
       Me.Iddlgv_dlgvr = Iddlgv_dlgvr
       Me.Empresa_dlgvr = Empresa_dlgvr
       Me.Obra_dlgvr = Obra_dlgvr
       Me.NumVend_dlgvr = NumVend_dlgvr
       Me.NumParc_dlgvr = NumParc_dlgvr
       Me.NumParcGer_dlgvr = NumParcGer_dlgvr
       Me.Tipo_dlgvr = Tipo_dlgvr
       Me.NumReceb_dlgvr = NumReceb_dlgvr
       Me.TipoRpg_dlgvr = TipoRpg_dlgvr
       Me.NumCont_dlgvr = NumCont_dlgvr
       Me.DataReceita_dlgvr = DataReceita_dlgvr
       Me.PercentValor_dlgvr = PercentValor_dlgvr
       Me.Banco_dlgvr = Banco_dlgvr
       Me.Conta_dlgvr = Conta_dlgvr
   End Sub
#End Region	

#Region "Propriedades"

   Public Overridable Property Id_dlgvr() As Integer
       Get
           Return Me._Id_dlgvr
       End Get
       Set(ByVal Value As Integer)
           Me._Id_dlgvr = Value
       End Set
   End Property


   ''' <summary>
   ''' The getter converts Integer? to Integer, so a value must be stored first; Empresa_dlgvr below
   ''' follows the same rule.
   ''' </summary>
   Public Overridable property Iddlgv_dlgvr() As Integer
       Get
           Return Me._Iddlgv_dlgvr
       End Get
       Set(ByVal Value As Integer)
           Me._Iddlgv_dlgvr = Value
       End Set
   End Property


   Public Overridable property Empresa_dlgvr() As Integer
       Get
           Return Me._Empresa_dlgvr
       End Get
       Set(ByVal Value As Integer)
           Me._Empresa_dlgvr = Value
       End Set
   End Property


   Public Overridable property Obra_dlgvr() As String
       Get
           Return Me._Obra_dlgvr
       End Get
       Set(ByVal Value As String)
           Me._Obra_dlgvr = Value
       End Set
   End Property


   Public Overridable property NumVend_dlgvr() As Integer
       Get
           Return Me._NumVend_dlgvr
       End Get
       Set(ByVal Value As Integer)
           Me._NumVend_dlgvr = Value
       End Set
   End Property


   Public Overridable property NumParc_dlgvr() As Integer
       Get
           Return Me._NumParc_dlgvr
       End Get
       Set(ByVal Value As Integer)
           Me._NumParc_dlgvr = Value
       End Set
   End Property


   Public Overridable property NumParcGer_dlgvr() As Integer
       Get
           Return Me._NumParcGer_dlgvr
       End Get
       Set(ByVal Value As Integer)
           Me._NumParcGer_dlgvr = Value
       End Set
   End Property


   Public Overridable property Tipo_dlgvr() As String
       Get
           Return Me._Tipo_dlgvr
       End Get
       Set(ByVal Value As String)
           Me._Tipo_dlgvr = Value
       End Set
   End Property


   Public Overridable property NumReceb_dlgvr() As Integer
       Get
           Return Me._NumReceb_dlgvr
       End Get
       Set(ByVal Value As Integer)
           Me._NumReceb_dlgvr = Value
       End Set
   End Property


   Public Overridable property TipoRpg_dlgvr() As String
       Get
           Return Me._TipoRpg_dlgvr
       End Get
       Set(ByVal Value As String)
           Me._TipoRpg_dlgvr = Value
       End Set
   End Property


   Public Overridable property NumCont_dlgvr() As Integer
       Get
           Return Me._NumCont_dlgvr
       End Get
       Set(ByVal Value As Integer)
           Me._NumCont_dlgvr = Value
       End Set
   End Property


   Public Overridable property DataReceita_dlgvr() As Date
       Get
           Return Me._DataReceita_dlgvr
       End Get
       Set(ByVal Value As Date)
           Me._DataReceita_dlgvr = Value
       End Set
   End Property


   Public Overridable property PercentValor_dlgvr() As Double
       Get
           Return Me._PercentValor_dlgvr
       End Get
       Set(ByVal Value As Double)
           Me._PercentValor_dlgvr = Value
       End Set
   End Property


   Public Overridable property Banco_dlgvr() As Integer
       Get
           Return Me._Banco_dlgvr
       End Get
       Set(ByVal Value As Integer)
           Me._Banco_dlgvr = Value
       End Set
   End Property


   ''' <summary>
   ''' Conta_dlgvr, like Obra_dlgvr, is a String kept exactly as given, so leading zeros or spaces
   ''' are not trimmed.
   ''' </summary>
   Public Overridable property Conta_dlgvr() As String
       Get
           Return Me._Conta_dlgvr
       End Get
       Set(ByVal Value As String)
           Me._Conta_dlgvr = Value
       End Set
   End Property

#End Region

#Region "Métodos"

   ''' <summary>
   ''' Creates the object only when bn is Nothing, so the first call allocates it and later calls on
   ''' this instance return the same reference.
   ''' </summary>
   Public Function ColumnNames() As _DistribuicaoLucroGeradaValorRecebePgtoDiv.DistribuicaoLucroGeradaValorRecebePgtoDivColumnNames
If bn Is Nothing Then 
bn = New _DistribuicaoLucroGeradaValorRecebePgtoDiv.DistribuicaoLucroGeradaValorRecebePgtoDivColumnNames
End If 
Return DirectCast(bn, _DistribuicaoLucroGeradaValorRecebePgtoDiv.DistribuicaoLucroGeradaValorRecebePgtoDivColumnNames)
End Function

''' <summary>
''' Per-instance cache for ColumnNames, which stays Nothing until the first call.
''' </summary>
Private bn As _DistribuicaoLucroGeradaValorRecebePgtoDiv.DistribuicaoLucroGeradaValorRecebePgtoDivColumnNames		 

#End Region

End Class
