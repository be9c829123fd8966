' Describes one selected service as plain data: code, description, unit, quantity, price, planned
' total, contract, product, plan item, budget number, origin, month and order type. Every property
' simply stores and returns its own backing field without validation, so the structure enforces no
' relationship between its values.
Namespace UAUApi.Models.PedidoCompra
    ''' <summary>
    ''' Being a Structure, it copies all fields on each assignment or argument pass, so edits made
    ''' to a copy do not reach the original. A default instance has Nothing in each String and 0 in
    ''' each Decimal.
    ''' </summary>
    Public Structure ServicoSelecionado
#Region "Campos Servicos Base"
        Public Property CodServ As String
            Get
                Return _CodServ
            End Get
            Set(ByVal value As String)
                _CodServ = value
            End Set
        End Property
        Private _CodServ As String

        Public Property descrServ As String
            Get
                Return _descrServ
            End Get
            Set(ByVal value As String)
                _descrServ = value
            End Set
        End Property
        Private _descrServ As String

        Public Property codUnServ As String
            Get
                Return _codUnServ
            End Get
            Set(ByVal value As String)
                _codUnServ = value
            End Set
        End Property
        Private _codUnServ As String

        ''' <summary>
        ''' Quantity, price and planned total are three independent Decimals, each set on its own.
        ''' </summary>
        Public Property qdadeServ As Decimal
            Get
                Return _qdadeServ
            End Get
            Set(ByVal value As Decimal)
                _qdadeServ = value
            End Set
        End Property
        Private _qdadeServ As Decimal

        Public Property precoServ As Decimal
            Get
                Return _precoServ
            End Get
            Set(ByVal value As Decimal)
                _precoServ = value
            End Set
        End Property
        Private _precoServ As Decimal

        ''' <summary>
        ''' totalPl is stored, never calculated. With qdadeServ 2 and precoServ 10 it still holds
        ''' whatever was last assigned, or 0 if nothing was, rather than 20.
        ''' </summary>
        Public Property totalPl As Decimal
            Get
                Return _totalPl
            End Get
            Set(ByVal value As Decimal)
                _totalPl = value
            End Set
        End Property
        Private _totalPl As Decimal

        Public Property capServ As String
            Get
                Return _capServ
            End Get
            Set(ByVal value As String)
                _capServ = value
            End Set
        End Property
        Private _capServ As String

        ''' <summary>
        ''' Contract and product are kept as text here. A caller that needs them as numbers has to
        ''' convert them and handle a Nothing or non-numeric value.
        ''' </summary>
        Public Property contratoServ As String
            Get
                Return _contratoServ
            End Get
            Set(ByVal value As String)
                _contratoServ = value
            End Set
        End Property
        Private _contratoServ As String

        Public Property produtoServ As String
            Get
                Return _produtoServ
            End Get
            Set(ByVal value As String)
                _produtoServ = value
            End Set
        End Property
        Private _produtoServ As String

        Public Property itemPlServ As String
            Get
                Return _itemPlServ
            End Get
            Set(ByVal value As String)
                _itemPlServ = value
            End Set
        End Property
        Private _itemPlServ As String

        Public Property numOrcaServ As String
            Get
                Return _numOrcaServ
            End Get
            Set(ByVal value As String)
                _numOrcaServ = value
            End Set
        End Property
        Private _numOrcaServ As String

        Public Property origemServ As String
            Get
                Return _origemServ
            End Get
            Set(ByVal value As String)
                _origemServ = value
            End Set
        End Property
        Private _origemServ As String

        ''' <summary>
        ''' The planning month is text, not a Date, so its format is whatever the caller supplies.
        ''' </summary>
        Public Property mesPlServ As String
            Get
                Return _mesPlServ
            End Get
            Set(ByVal value As String)
                _mesPlServ = value
            End Set
        End Property
        Private _mesPlServ As String
#End Region


        ''' <summary>
        ''' Order type sits outside the base region and, like the other fields, accepts any string.
        ''' </summary>
        Public Property tipoPedido As String
            Get
                Return _tipoPedido
            End Get
            Set(ByVal value As String)
                _tipoPedido = value
            End Set
        End Property
        Private _tipoPedido As String

    End Structure
End Namespace
