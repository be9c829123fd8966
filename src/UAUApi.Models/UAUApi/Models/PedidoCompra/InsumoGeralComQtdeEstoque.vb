' Holds one input line for a purchase order as plain data: identifying text, stock quantity,
' equipment and maintenance references, and department. Each property only reads and writes its
' own backing field, with no checks or conversions, so values arrive exactly as they were
' assigned.
Namespace UAUApi.Models.PedidoCompra
    ''' <summary>
    ''' As a Structure this is a value type. Assigning it or passing it copies every field, so
    ''' changing a copy leaves the original untouched. A default instance has Nothing in each String
    ''' and 0 in QtdeEstoque.
    ''' </summary>
    Public Structure InsumoGeralComQtdeEstoque

#Region "Campos Insumos Base"
        Public Property AnexosIns As String
            Get
                Return _AnexosIns
            End Get
            Set(ByVal value As String)
                _AnexosIns = value
            End Set
        End Property
        Private _AnexosIns As String

        Public Property CodIns As String
            Get
                Return _CodIns
            End Get
            Set(ByVal value As String)
                _CodIns = value
            End Set
        End Property
        Private _CodIns As String

        Public Property DescrIns As String
            Get
                Return _DescrIns
            End Get
            Set(ByVal value As String)
                _DescrIns = value
            End Set
        End Property
        Private _DescrIns As String

        Public Property CodUnUnIns As String
            Get
                Return _CodUnUnIns
            End Get
            Set(ByVal value As String)
                _CodUnUnIns = value
            End Set
        End Property
        Private _CodUnUnIns As String

        ''' <summary>
        ''' This is the only numeric field of the structure. It starts at 0 when never set, so a
        ''' zero stock and an unset stock look the same.
        ''' </summary>
        Public Property QtdeEstoque As Decimal
            Get
                Return _QtdeEstoque
            End Get
            Set(ByVal value As Decimal)
                _QtdeEstoque = value
            End Set
        End Property
        Private _QtdeEstoque As Decimal

        Private _CapIns As String

        Public Property CategIns As String
            Get
                Return _CategIns
            End Get
            Set(ByVal value As String)
                _CategIns = value
            End Set
        End Property
        Private _CategIns As String
#End Region

#Region "Campos Insumo Sistema 666"
        ''' <summary>
        ''' Every field in this region is a String, including the numbered references, so no numeric
        ''' parsing or range check happens at this level.
        ''' </summary>
        Public Property tipoInsumo As String
            Get
                Return _tipoInsumo
            End Get
            Set(ByVal value As String)
                _tipoInsumo = value
            End Set
        End Property
        Private _tipoInsumo As String

        Public Property tipoItemSelecionado As String
            Get
                Return _tipoItemSelecionado
            End Get
            Set(ByVal value As String)
                _tipoItemSelecionado = value
            End Set
        End Property
        Private _tipoItemSelecionado As String


        Public Property numPatrimonio As String
            Get
                Return _numPatrimonio
            End Get
            Set(ByVal value As String)
                _numPatrimonio = value
            End Set
        End Property
        Private _numPatrimonio As String

        Public Property numManutPatrimonio As String
            Get
                Return _numManutPatrimonio
            End Get
            Set(ByVal value As String)
                _numManutPatrimonio = value
            End Set
        End Property
        Private _numManutPatrimonio As String

        Public Property numItemManutPatrimonio As String
            Get
                Return _numItemManutPatrimonio
            End Get
            Set(ByVal value As String)
                _numItemManutPatrimonio = value
            End Set
        End Property
        Private _numItemManutPatrimonio As String
#End Region

#Region "Campos Departamento Insumo"
        ''' <summary>
        ''' Department code and description are set independently, and nothing here keeps them
        ''' consistent with each other.
        ''' </summary>
        Public Property codDepIns As String
            Get
                Return _codDepIns
            End Get
            Set(ByVal value As String)
                _codDepIns = value
            End Set
        End Property
        Private _codDepIns As String

        Public Property descDepIns As String
            Get
                Return _descDepIns
            End Get
            Set(ByVal value As String)
                _descDepIns = value
            End Set
        End Property
        Private _descDepIns As String
#End Region
        ''' <summary>
        ''' Unlike QtdeEstoque, this quantity is kept as text. A caller must convert it before doing
        ''' arithmetic, and an unset value is Nothing rather than 0.
        ''' </summary>
        Public Property Qdade_ins As String
            Get
                Return _Qdade_ins
            End Get
            Set(ByVal value As String)
                _Qdade_ins = value
            End Set
        End Property
        Private _Qdade_ins As String

    End Structure
End Namespace
