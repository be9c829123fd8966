' Holds eight plain read-write properties over private fields, with no checks or derived values:
' seven values plus the Boolean ResultadoAtualizacao. Nothing here reads or sets them except their
' own accessors.
Namespace Suprimentos.ListaPrecoReferencia
   Public Class ItemAlteradoListaPrecoRefForn

      Private codFornecedorValue As Integer
      ''' <summary>
      ''' Backs NumeroLista even though its name differs from the property's, so look for this field
      ''' name when tracing where the value is stored.
      ''' </summary>
      Private numeroListaFornecedorValue As Integer
      ''' <summary>
      ''' String fields start as Nothing, not an empty string, until a caller assigns them.
      ''' </summary>
      Private CodInsValue As String
      Private DescrInsValue As String
      Private CodUnInsValue As String
      ''' <summary>
      ''' Decimal rather than Double, so prices keep exact base-10 values; converting from a Double
      ''' source can round.
      ''' </summary>
      Private PrecoOrcadoInsValue As Decimal
      Private UsrAltIlprfValue As String
      ''' <summary>
      ''' Starts False, so an instance whose flag was never set reads the same as one explicitly set
      ''' to False.
      ''' </summary>
      Private resultadoAtualizacaoValue As Boolean

      Public Property CodFornecedor As Integer
         Get
            Return codFornecedorValue
         End Get
         Set(value As Integer)
            codFornecedorValue = value
         End Set
      End Property

      Public Property NumeroLista As Integer
         Get
            Return numeroListaFornecedorValue
         End Get
         Set(value As Integer)
            numeroListaFornecedorValue = value
         End Set
      End Property

      Public Property CodIns As String
         Get
            Return CodInsValue
         End Get
         Set(value As String)
            CodInsValue = value
         End Set
      End Property

      Public Property DescrIns As String
         Get
            Return DescrInsValue
         End Get
         Set(value As String)
            DescrInsValue = value
         End Set
      End Property

      Public Property CodUnIns As String
         Get
            Return CodUnInsValue
         End Get
         Set(value As String)
            CodUnInsValue = value
         End Set
      End Property

      Public Property PrecoOrcadoIns As Decimal
         Get
            Return PrecoOrcadoInsValue
         End Get
         Set(value As Decimal)
            PrecoOrcadoInsValue = value
         End Set
      End Property

      Public Property UsrAltIlprf As String
         Get
            Return UsrAltIlprfValue
         End Get
         Set(value As String)
            UsrAltIlprfValue = value
         End Set
      End Property

      Public Property ResultadoAtualizacao As Boolean
         Get
            Return resultadoAtualizacaoValue
         End Get
         Set(value As Boolean)
            resultadoAtualizacaoValue = value
         End Set
      End Property

   End Class
End Namespace
