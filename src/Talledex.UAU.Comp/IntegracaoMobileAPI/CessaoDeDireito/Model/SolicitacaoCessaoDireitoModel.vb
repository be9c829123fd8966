' Holds one cession-of-rights request row. The same type also serves as the
' per-company-and-project summary built by the grouped query. Every property is a plain get/set
' over its backing field, with no validation.
Namespace IntegracaoMobileAPI.CessaoDeDireito.Model
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class SolicitacaoCessaoDireitoModel
        ''' <summary>
        ''' Together with _codObra, this is the grouping key for the summary rows.
        ''' </summary>
        Private _codEmpresa As Integer
        Private _descEmpresa As String
        Private _codObra As String
        Private _descObra As String
        ''' <summary>
        ''' In a detailed row this is the row's value. In a summary row it is the sum of the grouped
        ''' rows' values.
        ''' </summary>
        Private _valorTotal As Double

        ''' <summary>
        ''' These three numbers identify a single request for approval. They stay zero in summary
        ''' rows because the grouping does not copy them.
        ''' </summary>
        Private _numVenda As Integer
        Private _numNovaVenda As Integer
        Private _numHistorico As Integer
        ''' <summary>
        ''' Filled only by the grouping, as the number of rows that share a company and project.
        ''' </summary>
        Private _quantidade As Integer

        ''' <summary>
        ''' In summary rows this is copied from the first row of the group only.
        ''' </summary>
        Private _usuarioAprovacao As String


        Public Property codEmpresa() As Integer
            Get
                Return _codEmpresa
            End Get
            Set(ByVal Value As Integer)
                _codEmpresa = Value
            End Set
        End Property


        Public Property descEmpresa() As String
            Get
                Return _descEmpresa
            End Get
            Set(ByVal Value As String)
                _descEmpresa = Value
            End Set
        End Property
        Public Property codObra() As String
            Get
                Return _codObra
            End Get
            Set(ByVal Value As String)
                _codObra = Value
            End Set
        End Property
        Public Property descObra() As String
            Get
                Return _descObra
            End Get
            Set(ByVal Value As String)
                _descObra = Value
            End Set
        End Property

        Public Property valorTotal() As Double
            Get
                Return _valorTotal
            End Get
            Set(ByVal Value As Double)
                _valorTotal = Value
            End Set
        End Property


        Public Property numVenda() As Integer
            Get
                Return _numVenda
            End Get
            Set(ByVal Value As Integer)
                _numVenda = Value
            End Set
        End Property
        Public Property numNovaVenda() As Integer
            Get
                Return _numNovaVenda
            End Get
            Set(ByVal Value As Integer)
                _numNovaVenda = Value
            End Set
        End Property
        Public Property numHistorico() As Integer
            Get
                Return _numHistorico
            End Get
            Set(ByVal Value As Integer)
                _numHistorico = Value
            End Set
        End Property
        Public Property quantidade() As Integer
            Get
                Return _quantidade
            End Get
            Set(ByVal Value As Integer)
                _quantidade = Value
            End Set
        End Property

        Public Property usuarioAprovacao() As String
            Get
                Return _usuarioAprovacao
            End Get
            Set(ByVal Value As String)
                _usuarioAprovacao = Value
            End Set
        End Property

    End Class
End Namespace
