' Holds eleven values in Private fields behind Overridable properties that store and return them
' unchanged. Two fields, _Iddlgv_dlgvd and _Empresa_dlgvd, are nullable Integers exposed as plain
' Integer properties, so they are Nothing only until first set. The full constructor routes every
' value through the properties. ColumnNames lazily creates and reuses one
' _DistribuicaoLucroGeradaValorDistrato ColumnNames object.
Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DistribuicaoLucroGeradaValorDistratoInfo
Inherits Info

#Region "String constants"

      	 
#End Region

#Region "Campos privados"

       Private _Id_dlgvd As Integer
       ''' <summary>
       ''' The nullable fields start as Nothing. The Integer setters and the full constructor always
       ''' store a value, and the fields are Private, so once set they cannot return to Nothing
       ''' through this class.
       ''' </summary>
       Private _Iddlgv_dlgvd As Integer?
       Private _Empresa_dlgvd As Integer?
       Private _Obra_dlgvd As String
       Private _NumVend_dlgvd As Integer
       Private _NumVhist_dlgvd As Integer
       Private _Num_dlgvd As Integer
       ''' <summary>
       ''' DataDistrato_dlgvd is a Date, so an instance from the empty constructor reads
       ''' Date.MinValue here rather than an absent date.
       ''' </summary>
       Private _DataDistrato_dlgvd As Date
       ''' <summary>
       ''' ValTotDistrato_dlgvd is a Double stored as given; this class applies no rounding and no
       ''' sign check, so a negative amount is kept unchanged.
       ''' </summary>
       Private _ValTotDistrato_dlgvd As Double
       Private _Banco_dlgvd As Integer
       Private _Conta_dlgvd As String
#End Region

#Region "Construtores"

   Public Sub New()
   End Sub

   ''' <summary>
   ''' Assignments run through the Overridable properties, so a derived override of any setter
   ''' executes before the derived constructor body.
   ''' </summary>
   Public Sub New(ByVal Id_dlgvd As Integer, ByVal Iddlgv_dlgvd As Integer, ByVal Empresa_dlgvd As Integer, ByVal Obra_dlgvd As String, ByVal NumVend_dlgvd As Integer, ByVal NumVhist_dlgvd As Integer, ByVal Num_dlgvd As Integer, ByVal DataDistrato_dlgvd As Date, ByVal ValTotDistrato_dlgvd As Double, ByVal Banco_dlgvd As Integer, ByVal Conta_dlgvd As String)

       Me.Id_dlgvd = Id_dlgvd
       Me.Iddlgv_dlgvd = Iddlgv_dlgvd
       Me.Empresa_dlgvd = Empresa_dlgvd
       Me.Obra_dlgvd = Obra_dlgvd
       Me.NumVend_dlgvd = NumVend_dlgvd
       Me.NumVhist_dlgvd = NumVhist_dlgvd
       Me.Num_dlgvd = Num_dlgvd
       Me.DataDistrato_dlgvd = DataDistrato_dlgvd
       Me.ValTotDistrato_dlgvd = ValTotDistrato_dlgvd
       Me.Banco_dlgvd = Banco_dlgvd
       Me.Conta_dlgvd = Conta_dlgvd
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


   ''' <summary>
   ''' The getter converts the Integer? field to Integer and needs a stored value; Empresa_dlgvd
   ''' below works the same way.
   ''' </summary>
   Public Overridable property Iddlgv_dlgvd() As Integer
       Get
           Return Me._Iddlgv_dlgvd
       End Get
       Set(ByVal Value As Integer)
           Me._Iddlgv_dlgvd = Value
       End Set
   End Property


   Public Overridable property Empresa_dlgvd() As Integer
       Get
           Return Me._Empresa_dlgvd
       End Get
       Set(ByVal Value As Integer)
           Me._Empresa_dlgvd = Value
       End Set
   End Property


   Public Overridable property Obra_dlgvd() As String
       Get
           Return Me._Obra_dlgvd
       End Get
       Set(ByVal Value As String)
           Me._Obra_dlgvd = Value
       End Set
   End Property


   Public Overridable property NumVend_dlgvd() As Integer
       Get
           Return Me._NumVend_dlgvd
       End Get
       Set(ByVal Value As Integer)
           Me._NumVend_dlgvd = Value
       End Set
   End Property


   Public Overridable property NumVhist_dlgvd() As Integer
       Get
           Return Me._NumVhist_dlgvd
       End Get
       Set(ByVal Value As Integer)
           Me._NumVhist_dlgvd = Value
       End Set
   End Property


   Public Overridable property Num_dlgvd() As Integer
       Get
           Return Me._Num_dlgvd
       End Get
       Set(ByVal Value As Integer)
           Me._Num_dlgvd = Value
       End Set
   End Property


   Public Overridable property DataDistrato_dlgvd() As Date
       Get
           Return Me._DataDistrato_dlgvd
       End Get
       Set(ByVal Value As Date)
           Me._DataDistrato_dlgvd = Value
       End Set
   End Property


   Public Overridable property ValTotDistrato_dlgvd() As Double
       Get
           Return Me._ValTotDistrato_dlgvd
       End Get
       Set(ByVal Value As Double)
           Me._ValTotDistrato_dlgvd = Value
       End Set
   End Property


   Public Overridable property Banco_dlgvd() As Integer
       Get
           Return Me._Banco_dlgvd
       End Get
       Set(ByVal Value As Integer)
           Me._Banco_dlgvd = Value
       End Set
   End Property


   Public Overridable property Conta_dlgvd() As String
       Get
           Return Me._Conta_dlgvd
       End Get
       Set(ByVal Value As String)
           Me._Conta_dlgvd = Value
       End Set
   End Property

#End Region

#Region "Métodos"

   ''' <summary>
   ''' Creates the object only when bn is Nothing, so every call after the first returns the same
   ''' reference for this instance.
   ''' </summary>
   Public Function ColumnNames() As _DistribuicaoLucroGeradaValorDistrato.DistribuicaoLucroGeradaValorDistratoColumnNames
If bn Is Nothing Then 
bn = New _DistribuicaoLucroGeradaValorDistrato.DistribuicaoLucroGeradaValorDistratoColumnNames
End If 
Return DirectCast(bn, _DistribuicaoLucroGeradaValorDistrato.DistribuicaoLucroGeradaValorDistratoColumnNames)
End Function

Private bn As _DistribuicaoLucroGeradaValorDistrato.DistribuicaoLucroGeradaValorDistratoColumnNames		 

#End Region

End Class
