''' <summary>
''' A COM-visible record holding twelve values, each exposed as a read/write property over a private
''' field; the ComClass attribute lets COM clients create it and use those properties through a
''' generated class interface. Nothing is validated or derived, so callers fill the fields one at a
''' time in any order and read back exactly what they stored.
''' </summary>
<ComClass()> _
Public Class ItensVinculadosContrato
    ''' <summary>
    ''' Short is a 16-bit value, so only -32768 to 32767 can be stored here.
    ''' </summary>
    Private _empresa As Short
    Public Property empresa() As Short
        Get
            Return _empresa
        End Get
        Set(ByVal Value As Short)
            _empresa = Value
        End Set
    End Property

    Private _contrato As Integer
    Public Property contrato() As Integer
        Get
            Return _contrato
        End Get
        Set(ByVal Value As Integer)
            _contrato = Value
        End Set
    End Property

    ''' <summary>
    ''' Stays Nothing until assigned, as does the other String field.
    ''' </summary>
    Private _codigo As String
    Public Property codigo() As String
        Get
            Return _codigo
        End Get
        Set(ByVal Value As String)
            _codigo = Value
        End Set
    End Property

    Private _item As Integer
    Public Property item() As Integer
        Get
            Return _item
        End Get
        Set(ByVal Value As Integer)
            _item = Value
        End Set
    End Property

    Private _itemServ As Integer
    Public Property itemServ() As Integer
        Get
            Return _itemServ
        End Get
        Set(ByVal Value As Integer)
            _itemServ = Value
        End Set
    End Property

    Private _descricao As String
    Public Property descricao() As String
        Get
            Return _descricao
        End Get
        Set(ByVal Value As String)
            _descricao = Value
        End Set
    End Property

    ''' <summary>
    ''' The three Double quantities are independent: setting one never recomputes the others, so any
    ''' link between item quantity, saldo and applied quantity must be kept by the caller.
    ''' </summary>
    Private _qtdeItem As Double
    Public Property qtdeItem() As Double
        Get
            Return _qtdeItem
        End Get
        Set(ByVal Value As Double)
            _qtdeItem = Value
        End Set
    End Property

    Private _saldo As Double
    Public Property saldo() As Double
        Get
            Return _saldo
        End Get
        Set(ByVal Value As Double)
            _saldo = Value
        End Set
    End Property

    Private _qtdeAplic As Double
    Public Property qtdeAplic() As Double
        Get
            Return _qtdeAplic
        End Get
        Set(ByVal Value As Double)
            _qtdeAplic = Value
        End Set
    End Property

    ''' <summary>
    ''' The Integer fields start at 0, so an unset value cannot be told apart from an explicit 0.
    ''' </summary>
    Private _numIcv As Integer
    Public Property numIcv() As Integer
        Get
            Return _numIcv
        End Get
        Set(ByVal Value As Integer)
            _numIcv = Value
        End Set
    End Property

    Private _numAc As Integer
    Public Property numAc() As Integer
        Get
            Return _numAc
        End Get
        Set(ByVal Value As Integer)
            _numAc = Value
        End Set
    End Property

    Private _numMatAc As Integer
    Public Property numMatAc() As Integer
        Get
            Return _numMatAc
        End Get
        Set(ByVal Value As Integer)
            _numMatAc = Value
        End Set
    End Property

End Class
