' Holds eleven values as read-write properties over private fields, with no checks or derived
' values. An instance is filled either property by property after the empty constructor, or all at
' once through the eleven-argument constructor, which writes the fields directly. Both paths end
' in the same state, since each setter only assigns its field.
Namespace Suprimentos
   Public Class SimulacaoConfCotacao

#Region "Properties"
      ''' <summary>
      ''' Short, so empresa must lie between -32768 and 32767; converting a wider Integer into it
      ''' throws OverflowException outside that range.
      ''' </summary>
      Private _Empresa As Short
      Private _Obra As String
      Private _NumSimulacao As Integer
      Private _NumCotacao As Integer
      Private _TipoCotacao As Integer
      ''' <summary>
      ''' Double, unlike the Decimal price in ItemAlteradoListaPrecoRefForn, so totals are binary
      ''' floating point: 0.1 + 0.2 stores as 0.30000000000000004.
      ''' </summary>
      Private _TotalCotacao As Double
      Private _DepartamentoUsr As String
      Private _CargoUsr As String
      Private _Usuario As String
      Private _CodJustificativa As Integer
      Private _ObsJustificativa As String

      ''' <summary>
      ''' Define a propriedade de empresa
      ''' </summary>
      Public Property empresa As Short
         Get
            Return _Empresa
         End Get
         Set(value As Short)
            _Empresa = value
         End Set
      End Property

      ''' <summary>
      ''' Define a propriedade de obra
      ''' </summary>
      Public Property obra As String
         Get
            Return _Obra
         End Get
         Set(value As String)
            _Obra = value
         End Set
      End Property

      ''' <summary>
      ''' Define a propriedade de Numero da Simulação
      ''' </summary>
      Public Property numSimulacao As Integer
         Get
            Return _NumSimulacao
         End Get
         Set(value As Integer)
            _NumSimulacao = value
         End Set
      End Property


      ''' <summary>
      ''' Define a propriedade numCotacao
      ''' </summary>
      Public Property numCotacao As Integer
         Get
            Return _NumCotacao
         End Get
         Set(value As Integer)
            _NumCotacao = value
         End Set
      End Property

      ''' <summary>
      ''' Define a propriedade Tipo de Cotacao
      ''' </summary>
      Public Property tipoCotacao As Integer
         Get
            Return _TipoCotacao
         End Get
         Set(value As Integer)
            _TipoCotacao = value
         End Set
      End Property

      ''' <summary>
      ''' Define a propriedade Total de Cotacao
      ''' </summary>
      Public Property totalCotacao As Double
         Get
            Return _TotalCotacao
         End Get
         Set(value As Double)
            _TotalCotacao = value
         End Set
      End Property

      ''' <summary>
      ''' Define a propriedade departamentoUsr
      ''' </summary>
      Public Property departamentoUsr As String
         Get
            Return _DepartamentoUsr
         End Get
         Set(value As String)
            _DepartamentoUsr = value
         End Set
      End Property

      ''' <summary>
      ''' Define a propriedade de cargoUsr
      ''' </summary>
      Public Property cargoUsr As String
         Get
            Return _CargoUsr
         End Get
         Set(value As String)
            _CargoUsr = value
         End Set
      End Property

      ''' <summary>
      ''' Define a propriedade de Usuario
      ''' </summary>
      Public Property usuario As String
         Get
            Return _Usuario
         End Get
         Set(value As String)
            _Usuario = value
         End Set
      End Property

      ''' <summary>
      ''' Define a propriedade de Codigo Justificativa
      ''' </summary>
      Public Property codJustificativa As Integer
         Get
            Return _CodJustificativa
         End Get
         Set(value As Integer)
            _CodJustificativa = value
         End Set
      End Property

      ''' <summary>
      ''' Define a propridade referente a observação da justificativa
      ''' </summary>
      Public Property obsJustificativa As String
         Get
            Return _ObsJustificativa
         End Get
         Set(value As String)
            _ObsJustificativa = value
         End Set
      End Property

#End Region



#Region "Constructors"
      ''' <summary>
      ''' Leaves every field at its default: 0 for the numbers and Nothing for the strings, until
      ''' the properties are set.
      ''' </summary>
      Public Sub New()

      End Sub

      ''' <summary>
      ''' Arguments are positional, and several share a type (four Integers and five Strings), so
      ''' two swapped values still compile. Named arguments such as numCotacao:=10 guard the order.
      ''' Every value is stored exactly as passed, Nothing strings included.
      ''' </summary>
      Public Sub New(ByVal empresa As Short,
                     ByVal obra As String,
                     ByVal numSimulacao As Integer,
                     ByVal numCotacao As Integer,
                     ByVal tipoCotacao As Integer,
                     ByVal totalCotacao As Double,
                     ByVal departamentoUsr As String,
                     ByVal cargoUsr As String,
                     ByVal usuario As String,
                     ByVal codJustificativa As Integer,
                     ByVal obsJustificativa As String)


         ' Fields are written directly because each parameter has the same name as its property,
         ' and VB ignores case. Inside this constructor a bare name like empresa therefore means
         ' the parameter, so empresa = empresa would change nothing.
         _Empresa = empresa
         _Obra = obra
         _NumSimulacao = numSimulacao
         _NumCotacao = numCotacao
         _TipoCotacao = tipoCotacao
         _TotalCotacao = totalCotacao
         _DepartamentoUsr = departamentoUsr
         _CargoUsr = cargoUsr
         _Usuario = usuario
         _CodJustificativa = codJustificativa
         _ObsJustificativa = obsJustificativa

      End Sub

#End Region

   End Class
End Namespace
