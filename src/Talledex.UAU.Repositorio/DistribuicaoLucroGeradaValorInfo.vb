' Holds six values in Protected fields behind Overridable properties. The fields _Iddlg_dlgv and
' _Valor_dlgv are nullable, while their properties expose plain Integer and Double. The full
' constructor sets every value through the properties. ColumnNames lazily creates and reuses one
' _DistribuicaoLucroGeradaValor ColumnNames object.
Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DistribuicaoLucroGeradaValorInfo
Inherits Info

#Region "String constants"

      	 
#End Region

#Region "Campos privados"

       ''' <summary>
       ''' The fields are Protected, so derived classes can write them directly. That includes
       ''' setting the nullable ones back to Nothing, which the properties never do.
       ''' </summary>
       Protected _Id_dlgv As Integer
       Protected _Iddlg_dlgv As Integer?
       ''' <summary>
       ''' Composicao_dlgv and TipoValor_dlgv are Bytes, from 0 to 255, with no range check beyond
       ''' the type.
       ''' </summary>
       Protected _Composicao_dlgv As Byte
       Protected _TipoValor_dlgv As Byte
       ''' <summary>
       ''' Valor_dlgv is Nothing until set, and the Double getter needs a stored value, so a fresh
       ''' instance must have Valor_dlgv assigned before it is read.
       ''' </summary>
       Protected _Valor_dlgv As Double?
       Protected _Descricao_dlgv As String
#End Region

#Region "Construtores"

   Public Sub New()
   End Sub

   Public Sub New(ByVal Id_dlgv As Integer, ByVal Iddlg_dlgv As Integer, ByVal Composicao_dlgv As Byte, ByVal TipoValor_dlgv As Byte, ByVal Valor_dlgv As Double, ByVal Descricao_dlgv As String)

       Me.Id_dlgv = Id_dlgv
       Me.Iddlg_dlgv = Iddlg_dlgv
       Me.Composicao_dlgv = Composicao_dlgv
       Me.TipoValor_dlgv = TipoValor_dlgv
       Me.Valor_dlgv = Valor_dlgv
       Me.Descricao_dlgv = Descricao_dlgv
   End Sub
#End Region	

#Region "Propriedades"

   Public Overridable Property Id_dlgv() As Integer
       Get
           Return Me._Id_dlgv
       End Get
       Set(ByVal Value As Integer)
           Me._Id_dlgv = Value
       End Set
   End Property


   Public Overridable property Iddlg_dlgv() As Integer
       Get
           Return Me._Iddlg_dlgv
       End Get
       Set(ByVal Value As Integer)
           Me._Iddlg_dlgv = Value
       End Set
   End Property


   Public Overridable property Composicao_dlgv() As Byte
       Get
           Return Me._Composicao_dlgv
       End Get
       Set(ByVal Value As Byte)
           Me._Composicao_dlgv = Value
       End Set
   End Property


   Public Overridable property TipoValor_dlgv() As Byte
       Get
           Return Me._TipoValor_dlgv
       End Get
       Set(ByVal Value As Byte)
           Me._TipoValor_dlgv = Value
       End Set
   End Property


   Public Overridable property Valor_dlgv() As Double
       Get
           Return Me._Valor_dlgv
       End Get
       Set(ByVal Value As Double)
           Me._Valor_dlgv = Value
       End Set
   End Property


   Public Overridable property Descricao_dlgv() As String
       Get
           Return Me._Descricao_dlgv
       End Get
       Set(ByVal Value As String)
           Me._Descricao_dlgv = Value
       End Set
   End Property

#End Region

#Region "Métodos"

   ''' <summary>
   ''' Creates the cached object on the first call and returns it unchanged afterwards.
   ''' </summary>
   Public Function ColumnNames() As _DistribuicaoLucroGeradaValor.DistribuicaoLucroGeradaValorColumnNames
If bn Is Nothing Then 
bn = New _DistribuicaoLucroGeradaValor.DistribuicaoLucroGeradaValorColumnNames
End If 
Return DirectCast(bn, _DistribuicaoLucroGeradaValor.DistribuicaoLucroGeradaValorColumnNames)
End Function

Private bn As _DistribuicaoLucroGeradaValor.DistribuicaoLucroGeradaValorColumnNames		 

#End Region

End Class
