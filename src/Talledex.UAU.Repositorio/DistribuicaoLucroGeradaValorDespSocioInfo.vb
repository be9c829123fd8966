' Holds six values in Private fields behind Overridable properties. The two Socio key fields are
' nullable, while their properties expose plain Short and Integer. The full constructor sets every
' value through the properties, and the empty one leaves the nullable fields as Nothing.
' ColumnNames lazily creates and reuses one _DistribuicaoLucroGeradaValorDespSocio ColumnNames
' object.
Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DistribuicaoLucroGeradaValorDespSocioInfo
Inherits Info

#Region "String constants"

      	 
#End Region

#Region "Campos privados"

       Private _Id_dlgvd As Integer
       Private _Iddlgv_dlgvd As Integer
       ''' <summary>
       ''' Both nullable fields are Nothing after the empty constructor. Their setters and the full
       ''' constructor always store a value, so once set neither goes back to Nothing through this
       ''' class.
       ''' </summary>
       Private _EmpresaSocio_dlgvd As Short?
       Private _CodPesSocio_dlgvd As Integer?
       ''' <summary>
       ''' PercentualSocio_dlgvd and Valor_dlgvd are independent Doubles; nothing here computes one
       ''' from the other.
       ''' </summary>
       Private _PercentualSocio_dlgvd As Double
       Private _Valor_dlgvd As Double
#End Region

#Region "Construtores"

   Public Sub New()
   End Sub

   Public Sub New(ByVal Id_dlgvd As Integer, ByVal Iddlgv_dlgvd As Integer, ByVal EmpresaSocio_dlgvd As Short, ByVal CodPesSocio_dlgvd As Integer, ByVal PercentualSocio_dlgvd As Double, ByVal Valor_dlgvd As Double)

       Me.Id_dlgvd = Id_dlgvd
       Me.Iddlgv_dlgvd = Iddlgv_dlgvd
       Me.EmpresaSocio_dlgvd = EmpresaSocio_dlgvd
       Me.CodPesSocio_dlgvd = CodPesSocio_dlgvd
       Me.PercentualSocio_dlgvd = PercentualSocio_dlgvd
       Me.Valor_dlgvd = Valor_dlgvd
   End Sub
#End Region	

#Region "Propriedades"

   Public Overridable Property Id_dlgvd() As Integer
       Get
           Return Me._Id_dlgvd
       End Get
       Set(ByVal Value As Integer)
           Me._Id_dlgvd = Value
       End Set
   End Property


   Public Overridable property Iddlgv_dlgvd() As Integer
       Get
           Return Me._Iddlgv_dlgvd
       End Get
       Set(ByVal Value As Integer)
           Me._Iddlgv_dlgvd = Value
       End Set
   End Property


   ''' <summary>
   ''' The getter converts Short? to Short, so a value must be stored first; the same holds for
   ''' CodPesSocio_dlgvd below.
   ''' </summary>
   Public Overridable property EmpresaSocio_dlgvd() As Short
       Get
           Return Me._EmpresaSocio_dlgvd
       End Get
       Set(ByVal Value As Short)
           Me._EmpresaSocio_dlgvd = Value
       End Set
   End Property


   Public Overridable property CodPesSocio_dlgvd() As Integer
       Get
           Return Me._CodPesSocio_dlgvd
       End Get
       Set(ByVal Value As Integer)
           Me._CodPesSocio_dlgvd = Value
       End Set
   End Property


   Public Overridable property PercentualSocio_dlgvd() As Double
       Get
           Return Me._PercentualSocio_dlgvd
       End Get
       Set(ByVal Value As Double)
           Me._PercentualSocio_dlgvd = Value
       End Set
   End Property


   Public Overridable property Valor_dlgvd() As Double
       Get
           Return Me._Valor_dlgvd
       End Get
       Set(ByVal Value As Double)
           Me._Valor_dlgvd = Value
       End Set
   End Property

#End Region

#Region "Métodos"

   ''' <summary>
   ''' The first call creates the object and caches it in bn; later calls return that cached
   ''' reference.
   ''' </summary>
   Public Function ColumnNames() As _DistribuicaoLucroGeradaValorDespSocio.DistribuicaoLucroGeradaValorDespSocioColumnNames
If bn Is Nothing Then 
bn = New _DistribuicaoLucroGeradaValorDespSocio.DistribuicaoLucroGeradaValorDespSocioColumnNames
End If 
Return DirectCast(bn, _DistribuicaoLucroGeradaValorDespSocio.DistribuicaoLucroGeradaValorDespSocioColumnNames)
End Function

Private bn As _DistribuicaoLucroGeradaValorDespSocio.DistribuicaoLucroGeradaValorDespSocioColumnNames		 

#End Region

End Class
