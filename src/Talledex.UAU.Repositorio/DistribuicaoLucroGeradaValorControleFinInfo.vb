' Holds ten values for one record in Private fields behind Overridable properties. One field,
' _Iddlgv_dlgvc, is a nullable Integer, while its property exposes a plain Integer. Instances
' start empty or are filled by the full constructor through the properties. ColumnNames creates
' its _DistribuicaoLucroGeradaValorControleFin ColumnNames object on the first call and returns
' that same object afterwards.
Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DistribuicaoLucroGeradaValorControleFinInfo
Inherits Info

#Region "String constants"

      	 
#End Region

#Region "Campos privados"

       Private _Id_dlgvc As Integer
       ''' <summary>
       ''' This field is Nothing after the empty constructor. The Integer setter and the full
       ''' constructor always store a value, so once set it never returns to Nothing through this
       ''' class.
       ''' </summary>
       Private _Iddlgv_dlgvc As Integer?
       ''' <summary>
       ''' Empresa_dlgvc is an Integer here, unlike the Short company fields of
       ''' DistribuicaoLucroGeradaSocioInfo and DistribuicaoLucroGeradaSocioTransfBcoInfo.
       ''' </summary>
       Private _Empresa_dlgvc As Integer
       Private _Banco_dlgvc As Integer
       Private _Conta_dlgvc As String
       Private _NumEs_dlgvc As Integer
       ''' <summary>
       ''' EntSai_dlgvc is a Byte, from 0 to 255; the class attaches no meaning to particular
       ''' values.
       ''' </summary>
       Private _EntSai_dlgvc As Byte
       Private _Obra_dlgvc As String
       Private _DataEs_dlgvc As Date
       Private _Valor_dlgvc As Double
#End Region

#Region "Construtores"

   Public Sub New()
   End Sub

   ''' <summary>
   ''' Assigns through the Overridable properties, so derived setter overrides run during
   ''' construction, and Iddlgv_dlgvc always receives a value.
   ''' </summary>
   Public Sub New(ByVal Id_dlgvc As Integer, ByVal Iddlgv_dlgvc As Integer, ByVal Empresa_dlgvc As Integer, ByVal Banco_dlgvc As Integer, ByVal Conta_dlgvc As String, ByVal NumEs_dlgvc As Integer, ByVal EntSai_dlgvc As Byte, ByVal Obra_dlgvc As String, ByVal DataEs_dlgvc As Date, ByVal Valor_dlgvc As Double)

       Me.Id_dlgvc = Id_dlgvc
       Me.Iddlgv_dlgvc = Iddlgv_dlgvc
       Me.Empresa_dlgvc = Empresa_dlgvc
       Me.Banco_dlgvc = Banco_dlgvc
       Me.Conta_dlgvc = Conta_dlgvc
       Me.NumEs_dlgvc = NumEs_dlgvc
       Me.EntSai_dlgvc = EntSai_dlgvc
       Me.Obra_dlgvc = Obra_dlgvc
       Me.DataEs_dlgvc = DataEs_dlgvc
       Me.Valor_dlgvc = Valor_dlgvc
   End Sub
#End Region	

#Region "Propriedades"

   Public Overridable Property Id_dlgvc() As Integer
       Get
           Return Me._Id_dlgvc
       End Get
       Set(ByVal Value As Integer)
           Me._Id_dlgvc = Value
       End Set
   End Property


   ''' <summary>
   ''' Reading converts the nullable field to Integer, so a value must be set first. An instance
   ''' from the empty constructor has no value here for that conversion to produce.
   ''' </summary>
   Public Overridable property Iddlgv_dlgvc() As Integer
       Get
           Return Me._Iddlgv_dlgvc
       End Get
       Set(ByVal Value As Integer)
           Me._Iddlgv_dlgvc = Value
       End Set
   End Property


   Public Overridable property Empresa_dlgvc() As Integer
       Get
           Return Me._Empresa_dlgvc
       End Get
       Set(ByVal Value As Integer)
           Me._Empresa_dlgvc = Value
       End Set
   End Property


   Public Overridable property Banco_dlgvc() As Integer
       Get
           Return Me._Banco_dlgvc
       End Get
       Set(ByVal Value As Integer)
           Me._Banco_dlgvc = Value
       End Set
   End Property


   Public Overridable property Conta_dlgvc() As String
       Get
           Return Me._Conta_dlgvc
       End Get
       Set(ByVal Value As String)
           Me._Conta_dlgvc = Value
       End Set
   End Property


   Public Overridable property NumEs_dlgvc() As Integer
       Get
           Return Me._NumEs_dlgvc
       End Get
       Set(ByVal Value As Integer)
           Me._NumEs_dlgvc = Value
       End Set
   End Property


   Public Overridable property EntSai_dlgvc() As Byte
       Get
           Return Me._EntSai_dlgvc
       End Get
       Set(ByVal Value As Byte)
           Me._EntSai_dlgvc = Value
       End Set
   End Property


   Public Overridable property Obra_dlgvc() As String
       Get
           Return Me._Obra_dlgvc
       End Get
       Set(ByVal Value As String)
           Me._Obra_dlgvc = Value
       End Set
   End Property


   Public Overridable property DataEs_dlgvc() As Date
       Get
           Return Me._DataEs_dlgvc
       End Get
       Set(ByVal Value As Date)
           Me._DataEs_dlgvc = Value
       End Set
   End Property


   Public Overridable property Valor_dlgvc() As Double
       Get
           Return Me._Valor_dlgvc
       End Get
       Set(ByVal Value As Double)
           Me._Valor_dlgvc = Value
       End Set
   End Property

#End Region

#Region "Métodos"

   ''' <summary>
   ''' Lazily builds the object on the first call and returns the same cached reference on every
   ''' later call for this instance.
   ''' </summary>
   Public Function ColumnNames() As _DistribuicaoLucroGeradaValorControleFin.DistribuicaoLucroGeradaValorControleFinColumnNames
If bn Is Nothing Then 
bn = New _DistribuicaoLucroGeradaValorControleFin.DistribuicaoLucroGeradaValorControleFinColumnNames
End If 
Return DirectCast(bn, _DistribuicaoLucroGeradaValorControleFin.DistribuicaoLucroGeradaValorControleFinColumnNames)
End Function

Private bn As _DistribuicaoLucroGeradaValorControleFin.DistribuicaoLucroGeradaValorControleFinColumnNames		 

#End Region

End Class
