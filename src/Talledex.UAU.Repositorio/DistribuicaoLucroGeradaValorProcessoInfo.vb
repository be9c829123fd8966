' Holds ten values for one record in Private fields behind Overridable properties that store and
' return them unchanged. _Iddlgv_dlgvp is a nullable Integer exposed as a plain Integer property,
' so it is Nothing only until first set. The full constructor fills every value through the
' properties. ColumnNames lazily creates and reuses one _DistribuicaoLucroGeradaValorProcesso
' ColumnNames object.
Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DistribuicaoLucroGeradaValorProcessoInfo
Inherits Info

#Region "String constants"

      	 
#End Region

#Region "Campos privados"

       Private _Id_dlgvp As Integer
       ''' <summary>
       ''' This field is Nothing after the empty constructor. The setter and the full constructor
       ''' always store a value, and because the field is Private it cannot be reset to Nothing from
       ''' outside.
       ''' </summary>
       Private _Iddlgv_dlgvp As Integer?
       Private _Empresa_dlgvp As Integer
       Private _Obra_dlgvp As String
       Private _Num_dlgvp As Integer
       ''' <summary>
       ''' NumParc_dlgvp is a Short, so it holds at most 32767, which is narrower than the Integer
       ''' Num_dlgvp beside it.
       ''' </summary>
       Private _NumParc_dlgvp As Short
       ''' <summary>
       ''' DataPgto_dlgvp holds Date.MinValue on an instance from the empty constructor, since Date
       ''' is a value type.
       ''' </summary>
       Private _DataPgto_dlgvp As Date
       Private _Valor_dlgvp As Double
       Private _Banco_dlgvp As Integer
       Private _Conta_dlgvp As String
#End Region

#Region "Construtores"

   Public Sub New()
   End Sub

   ''' <summary>
   ''' Routes each argument through its Overridable property, so derived setter overrides run during
   ''' construction.
   ''' </summary>
   Public Sub New(ByVal Id_dlgvp As Integer, ByVal Iddlgv_dlgvp As Integer, ByVal Empresa_dlgvp As Integer, ByVal Obra_dlgvp As String, ByVal Num_dlgvp As Integer, ByVal NumParc_dlgvp As Short, ByVal DataPgto_dlgvp As Date, ByVal Valor_dlgvp As Double, ByVal Banco_dlgvp As Integer, ByVal Conta_dlgvp As String)

       Me.Id_dlgvp = Id_dlgvp
       Me.Iddlgv_dlgvp = Iddlgv_dlgvp
       Me.Empresa_dlgvp = Empresa_dlgvp
       Me.Obra_dlgvp = Obra_dlgvp
       Me.Num_dlgvp = Num_dlgvp
       Me.NumParc_dlgvp = NumParc_dlgvp
       Me.DataPgto_dlgvp = DataPgto_dlgvp
       Me.Valor_dlgvp = Valor_dlgvp
       Me.Banco_dlgvp = Banco_dlgvp
       Me.Conta_dlgvp = Conta_dlgvp
   End Sub
#End Region	

#Region "Propriedades"

   Public Overridable Property Id_dlgvp() As Integer
       Get
           Return Me._Id_dlgvp
       End Get
       Set(ByVal Value As Integer)
           Me._Id_dlgvp = Value
       End Set
   End Property


   ''' <summary>
   ''' The getter converts Integer? to Integer, so read it only after a value has been stored.
   ''' </summary>
   Public Overridable property Iddlgv_dlgvp() As Integer
       Get
           Return Me._Iddlgv_dlgvp
       End Get
       Set(ByVal Value As Integer)
           Me._Iddlgv_dlgvp = Value
       End Set
   End Property


   Public Overridable property Empresa_dlgvp() As Integer
       Get
           Return Me._Empresa_dlgvp
       End Get
       Set(ByVal Value As Integer)
           Me._Empresa_dlgvp = Value
       End Set
   End Property


   Public Overridable property Obra_dlgvp() As String
       Get
           Return Me._Obra_dlgvp
       End Get
       Set(ByVal Value As String)
           Me._Obra_dlgvp = Value
       End Set
   End Property


   Public Overridable property Num_dlgvp() As Integer
       Get
           Return Me._Num_dlgvp
       End Get
       Set(ByVal Value As Integer)
           Me._Num_dlgvp = Value
       End Set
   End Property


   Public Overridable property NumParc_dlgvp() As Short
       Get
           Return Me._NumParc_dlgvp
       End Get
       Set(ByVal Value As Short)
           Me._NumParc_dlgvp = Value
       End Set
   End Property


   Public Overridable property DataPgto_dlgvp() As Date
       Get
           Return Me._DataPgto_dlgvp
       End Get
       Set(ByVal Value As Date)
           Me._DataPgto_dlgvp = Value
       End Set
   End Property


   ''' <summary>
   ''' Valor_dlgvp is a Double kept exactly as assigned, with no rounding or sign check.
   ''' </summary>
   Public Overridable property Valor_dlgvp() As Double
       Get
           Return Me._Valor_dlgvp
       End Get
       Set(ByVal Value As Double)
           Me._Valor_dlgvp = Value
       End Set
   End Property


   Public Overridable property Banco_dlgvp() As Integer
       Get
           Return Me._Banco_dlgvp
       End Get
       Set(ByVal Value As Integer)
           Me._Banco_dlgvp = Value
       End Set
   End Property


   Public Overridable property Conta_dlgvp() As String
       Get
           Return Me._Conta_dlgvp
       End Get
       Set(ByVal Value As String)
           Me._Conta_dlgvp = Value
       End Set
   End Property

#End Region

#Region "Métodos"

   ''' <summary>
   ''' The first call creates the object and caches it in bn; every later call returns that cached
   ''' reference.
   ''' </summary>
   Public Function ColumnNames() As _DistribuicaoLucroGeradaValorProcesso.DistribuicaoLucroGeradaValorProcessoColumnNames
If bn Is Nothing Then 
bn = New _DistribuicaoLucroGeradaValorProcesso.DistribuicaoLucroGeradaValorProcessoColumnNames
End If 
Return DirectCast(bn, _DistribuicaoLucroGeradaValorProcesso.DistribuicaoLucroGeradaValorProcessoColumnNames)
End Function

Private bn As _DistribuicaoLucroGeradaValorProcesso.DistribuicaoLucroGeradaValorProcessoColumnNames		 

#End Region

End Class
