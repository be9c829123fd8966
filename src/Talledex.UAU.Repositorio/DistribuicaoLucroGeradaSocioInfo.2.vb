' Holds one record of sixteen values as Protected fields, each exposed through an Overridable
' read/write property that stores and returns the value unchanged. Objects are built in one of two
' ways. The empty constructor leaves every field at its type default. The full constructor writes
' the fields directly, in declaration order. ColumnNames lazily creates one
' _DistribuicaoLucroGeradaSocio ColumnNames object per instance and hands back that same object on
' later calls, and no method validates, converts or relates the values to one another.
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members, so COM clients can
''' bind to their order and layout; adding, removing or reordering public members changes that
''' interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DistribuicaoLucroGeradaSocioInfo
Inherits Info

#Region "String constants"

      	 
#End Region

#Region "Campos privados"

       ''' <summary>
       ''' The fields are Protected rather than Private, so a derived class can read and write them
       ''' directly without going through the Overridable properties.
       ''' </summary>
       Protected _Id_dlgs As Integer
       Protected _Iddlg_dlgs As Integer
       Protected _Empresa_dlgs As Short
       Protected _TipoPes_dlgs As Integer
       Protected _CodPes_dlgs As Integer
       Protected _Percentual_dlgs As Double
       Protected _Valor_dlgs As Double
       Protected _Admin_dlgs As Integer
       Protected _SituaReeb_dlgs As Integer
       Protected _ReebDH_dlgs As Integer
       ''' <summary>
       ''' Recebido_dlgs and Pago_dlgs are Bytes, so they hold only 0 to 255, and a caller holding
       ''' an Integer must convert it to fit before passing it in.
       ''' </summary>
       Protected _Recebido_dlgs As Byte
       Protected _PercRec_dlgs As Double
       Protected _ValorRec_dlgs As Double
       Protected _Pago_dlgs As Byte
       Protected _PercPgto_dlgs As Double
       Protected _ValorPgto_dlgs As Double
#End Region

#Region "Construtores"

   ''' <summary>
   ''' Leaves every field at its default: 0 for the numeric fields, including the Byte and Double
   ''' ones. No ColumnNames object exists until ColumnNames is first called.
   ''' </summary>
   Public Sub New()
   End Sub

   ''' <summary>
   ''' Writes the sixteen fields directly rather than through the properties, so an override of a
   ''' property setter in a derived class is not run during construction.
   ''' </summary>
   Public Sub New(ByVal Id_dlgs As Integer, ByVal Iddlg_dlgs As Integer, ByVal Empresa_dlgs As Short, ByVal TipoPes_dlgs As Integer, ByVal CodPes_dlgs As Integer, ByVal Percentual_dlgs As Double, ByVal Valor_dlgs As Double, ByVal Admin_dlgs As Integer, ByVal SituaReeb_dlgs As Integer, ByVal ReebDH_dlgs As Integer, ByVal Recebido_dlgs As Byte, ByVal PercRec_dlgs As Double, ByVal ValorRec_dlgs As Double, ByVal Pago_dlgs As Byte, ByVal PercPgto_dlgs As Double, ByVal ValorPgto_dlgs As Double)

       Me._Id_dlgs = Id_dlgs
       Me._Iddlg_dlgs = Iddlg_dlgs
       Me._Empresa_dlgs = Empresa_dlgs
       Me._TipoPes_dlgs = TipoPes_dlgs
       Me._CodPes_dlgs = CodPes_dlgs
       Me._Percentual_dlgs = Percentual_dlgs
       Me._Valor_dlgs = Valor_dlgs
       Me._Admin_dlgs = Admin_dlgs
       Me._SituaReeb_dlgs = SituaReeb_dlgs
       Me._ReebDH_dlgs = ReebDH_dlgs
       Me._Recebido_dlgs = Recebido_dlgs
       Me._PercRec_dlgs = PercRec_dlgs
       Me._ValorRec_dlgs = ValorRec_dlgs
       Me._Pago_dlgs = Pago_dlgs
       Me._PercPgto_dlgs = PercPgto_dlgs
       Me._ValorPgto_dlgs = ValorPgto_dlgs
   End Sub
#End Region	

#Region "Propriedades"

   Public Overridable Property Id_dlgs() As Integer
       Get
           Return Me._Id_dlgs
       End Get
       Set(ByVal Value As Integer)
           Me._Id_dlgs = Value
       End Set
   End Property


   Public Overridable property Iddlg_dlgs() As Integer
       Get
           Return Me._Iddlg_dlgs
       End Get
       Set(ByVal Value As Integer)
           Me._Iddlg_dlgs = Value
       End Set
   End Property


   Public Overridable property Empresa_dlgs() As Short
       Get
           Return Me._Empresa_dlgs
       End Get
       Set(ByVal Value As Short)
           Me._Empresa_dlgs = Value
       End Set
   End Property


   Public Overridable property TipoPes_dlgs() As Integer
       Get
           Return Me._TipoPes_dlgs
       End Get
       Set(ByVal Value As Integer)
           Me._TipoPes_dlgs = Value
       End Set
   End Property


   Public Overridable property CodPes_dlgs() As Integer
       Get
           Return Me._CodPes_dlgs
       End Get
       Set(ByVal Value As Integer)
           Me._CodPes_dlgs = Value
       End Set
   End Property


   ''' <summary>
   ''' Percentual_dlgs, PercRec_dlgs and PercPgto_dlgs are stored exactly as given, with no range
   ''' check, so 12.5 and 0.125 are both accepted; nothing here ties them to the matching Valor
   ''' fields.
   ''' </summary>
   Public Overridable property Percentual_dlgs() As Double
       Get
           Return Me._Percentual_dlgs
       End Get
       Set(ByVal Value As Double)
           Me._Percentual_dlgs = Value
       End Set
   End Property


   ''' <summary>
   ''' Values are binary Doubles, so an amount such as 0.1 is held approximately, and this class
   ''' applies no rounding.
   ''' </summary>
   Public Overridable property Valor_dlgs() As Double
       Get
           Return Me._Valor_dlgs
       End Get
       Set(ByVal Value As Double)
           Me._Valor_dlgs = Value
       End Set
   End Property


   Public Overridable property Admin_dlgs() As Integer
       Get
           Return Me._Admin_dlgs
       End Get
       Set(ByVal Value As Integer)
           Me._Admin_dlgs = Value
       End Set
   End Property


   Public Overridable property SituaReeb_dlgs() As Integer
       Get
           Return Me._SituaReeb_dlgs
       End Get
       Set(ByVal Value As Integer)
           Me._SituaReeb_dlgs = Value
       End Set
   End Property


   Public Overridable property ReebDH_dlgs() As Integer
       Get
           Return Me._ReebDH_dlgs
       End Get
       Set(ByVal Value As Integer)
           Me._ReebDH_dlgs = Value
       End Set
   End Property


   Public Overridable property Recebido_dlgs() As Byte
       Get
           Return Me._Recebido_dlgs
       End Get
       Set(ByVal Value As Byte)
           Me._Recebido_dlgs = Value
       End Set
   End Property


   Public Overridable property PercRec_dlgs() As Double
       Get
           Return Me._PercRec_dlgs
       End Get
       Set(ByVal Value As Double)
           Me._PercRec_dlgs = Value
       End Set
   End Property


   Public Overridable property ValorRec_dlgs() As Double
       Get
           Return Me._ValorRec_dlgs
       End Get
       Set(ByVal Value As Double)
           Me._ValorRec_dlgs = Value
       End Set
   End Property


   Public Overridable property Pago_dlgs() As Byte
       Get
           Return Me._Pago_dlgs
       End Get
       Set(ByVal Value As Byte)
           Me._Pago_dlgs = Value
       End Set
   End Property


   Public Overridable property PercPgto_dlgs() As Double
       Get
           Return Me._PercPgto_dlgs
       End Get
       Set(ByVal Value As Double)
           Me._PercPgto_dlgs = Value
       End Set
   End Property


   Public Overridable property ValorPgto_dlgs() As Double
       Get
           Return Me._ValorPgto_dlgs
       End Get
       Set(ByVal Value As Double)
           Me._ValorPgto_dlgs = Value
       End Set
   End Property

#End Region

#Region "Métodos"

   ''' <summary>
   ''' Checks bn for Nothing and only then creates the object. The first call allocates it, and
   ''' every later call on the same instance returns that same reference. The DirectCast is to the
   ''' type bn already has.
   ''' </summary>
   Public Function ColumnNames() As _DistribuicaoLucroGeradaSocio.DistribuicaoLucroGeradaSocioColumnNames
If bn Is Nothing Then 
bn = New _DistribuicaoLucroGeradaSocio.DistribuicaoLucroGeradaSocioColumnNames
End If 
Return DirectCast(bn, _DistribuicaoLucroGeradaSocio.DistribuicaoLucroGeradaSocioColumnNames)
End Function

''' <summary>
''' Per-instance cache for ColumnNames; it stays Nothing until the first call and is not shared
''' between instances.
''' </summary>
Private bn As _DistribuicaoLucroGeradaSocio.DistribuicaoLucroGeradaSocioColumnNames		 

#End Region

End Class
