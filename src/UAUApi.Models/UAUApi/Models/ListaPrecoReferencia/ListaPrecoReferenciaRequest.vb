' Defines request bodies for reference price lists kept per supplier: looking up lists and their
' items, one request keyed by a person code, and saving changed items.
' GravarItensPrecoReferenciaFornRequest carries a list of ItemAlteradoListaPrecoRefForn, each a
' field-backed record of one item and its price, together with list, supplier and user values.
' ConsultarListaPrecoReferenciaRequest uses nullable members and is tied to a FluentValidation
' validator through an attribute.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.ListaPrecoReferencia

    Public Class ConsultarListaPrecoReferenciaFornPorFornecedorRequest
        Public Property codigo_fornecedor As Integer
        Public Property statuslista_fornecedor As Integer
    End Class

    Public Class ConsultarItensListaPrecoReferenciaPorFornecedorRequest
        Public Property codigo_fornecedor As Integer
        Public Property numero_lista As Integer
    End Class

    Public Class GravarItensPrecoReferenciaFornRequest
        ''' <summary>
        ''' Each element describes one changed item; the outer codigo_fornecedor and numero_lista
        ''' sit beside the per-item CodFornecedor and NumeroLista, and nothing here keeps them in
        ''' step.
        ''' </summary>
        Public Property listaitemprecoreferencia_forn As List(Of ItemAlteradoListaPrecoRefForn)
        Public Property confirmar_lista As Byte
        Public Property codigo_fornecedor As Integer
        Public Property numero_lista As Integer
        Public Property usralt_ilprf As String
    End Class

    Public Class ExisteVinculoFornecedordaEmpresaRequest
        Public Property codigo_pessoa As Integer
    End Class

    Public Class ItemAlteradoListaPrecoRefForn
        ''' <summary>
        ''' Each property below only reads or writes its own backing field, with no checks or
        ''' conversion.
        ''' </summary>
        Private codFornecedorValue As Integer
        Private numeroListaFornecedorValue As Integer
        Private CodInsValue As String
        Private DescrInsValue As String
        Private CodUnInsValue As String
        Private PrecoOrcadoInsValue As Decimal
        Private UsrAltIlprfValue As String
        Private resultadoAtualizacaoValue As Boolean


        Public Property CodFornecedor As Integer
            Get
                Return codFornecedorValue
            End Get
            Set(ByVal value As Integer)
                codFornecedorValue = value
            End Set
        End Property

        ''' <summary>
        ''' Backed by numeroListaFornecedorValue, whose name differs from the property's.
        ''' </summary>
        Public Property NumeroLista As Integer
            Get
                Return numeroListaFornecedorValue
            End Get
            Set(ByVal value As Integer)
                numeroListaFornecedorValue = value
            End Set
        End Property

        Public Property CodIns As String
            Get
                Return CodInsValue
            End Get
            Set(ByVal value As String)
                CodInsValue = value
            End Set
        End Property

        Public Property DescrIns As String
            Get
                Return DescrInsValue
            End Get
            Set(ByVal value As String)
                DescrInsValue = value
            End Set
        End Property

        Public Property CodUnIns As String
            Get
                Return CodUnInsValue
            End Get
            Set(ByVal value As String)
                CodUnInsValue = value
            End Set
        End Property

        Public Property PrecoOrcadoIns As Decimal
            Get
                Return PrecoOrcadoInsValue
            End Get
            Set(ByVal value As Decimal)
                PrecoOrcadoInsValue = value
            End Set
        End Property

        Public Property UsrAltIlprf As String
            Get
                Return UsrAltIlprfValue
            End Get
            Set(ByVal value As String)
                UsrAltIlprfValue = value
            End Set
        End Property

        ''' <summary>
        ''' Starts as False until set, since the backing field is a plain Boolean.
        ''' </summary>
        Public Property ResultadoAtualizacao As Boolean
            Get
                Return resultadoAtualizacaoValue
            End Get
            Set(value As Boolean)
                resultadoAtualizacaoValue = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The attribute names ConsultarListaPrecoReferenciaRequestValidation as the FluentValidation
    ''' validator for this class.
    ''' </summary>
    <Validator(GetType(ConsultarListaPrecoReferenciaRequestValidation))>
    Public Class ConsultarListaPrecoReferenciaRequest
        ''' <summary>
        ''' Nullable members let a request leave any filter out, so Nothing is kept apart from a
        ''' real zero or date.
        ''' </summary>
        Public Property NumeroLista As Integer?
        Public Property DataValidade As DateTime?
        Public Property Status As Integer?
        Public Property FornecedorCNPJ As String
        Public Property FornecedorCodigo As Integer?
    End Class

End Namespace
