' Holds a flat summary of one sale for one client and work. It carries identifying codes and
' descriptions, the sale number, and paired installment figures, each an Integer count next to a
' Double total, split into to-receive, overdue-to-receive, and received late, on time or early.
' Every property is a plain get/set over its own backing field, with no validation and no derived
' value, so callers fill and read it directly. The class is marked for COM exposure and implements
' IDisposable, but disposal only records a flag.
Namespace DTOs

    ''' <summary>
    ''' ComClass exposes the public properties and Dispose to COM clients. COM creation needs a
    ''' public parameterless constructor, which here is the implicit one, so adding a constructor
    ''' with parameters requires keeping a parameterless one as well.
    ''' </summary>
    <ComClass()>
    Public Class DTOResumoCliente
        Implements IDisposable

        Private _Cliente As Integer
        Private _DescrCliente As String
        ''' <summary>
        ''' Obra is held as a String, unlike the Integer Cliente and NumeroVenda, so the work code
        ''' is stored exactly as given, leading zeros included.
        ''' </summary>
        Private _Obra As String
        Private _DescrObra As String
        Private _NumeroVenda As Integer
        Private _ParcTotal As Integer
        ''' <summary>
        ''' Money totals are Double, so sums of cents carry binary rounding error (0.1 + 0.2 gives
        ''' 0.30000000000000004); round before comparing or displaying them.
        ''' </summary>
        Private _TotalParcelasReceber As Double
        Private _QtdReceberParcEmAtraso As Integer
        Private _TotalParcelaAtrasoReceber As Double
        Private _QtdParcelasAReceber As Integer
        ''' <summary>
        ''' Nothing ties the received counts together: with 3 late, 2 on time and 1 early,
        ''' QtdTotalRecebidas is still only what the caller sets, not a computed 6.
        ''' </summary>
        Private _QtdTotalRecebidas As Integer
        Private _QtdParcelasRecebidasAtraso As Integer
        Private _TotalParcelasRecebidasAtraso As Double
        Private _QtdParcelasRecebidasEmDia As Integer
        Private _TotalParcelasRecebidasEmDia As Double
        Private _QtdParcelasRecebidasAdiantada As Integer
        Private _TotalParcelasRecebidasAdiantada As Double

        Public Property Cliente As Integer
            Get
                Return _Cliente
            End Get
            Set(value As Integer)
                _Cliente = value
            End Set
        End Property

        Public Property DescrCliente As String
            Get
                Return _DescrCliente
            End Get
            Set(value As String)
                _DescrCliente = value
            End Set
        End Property

        Public Property Obra As String
            Get
                Return _Obra
            End Get
            Set(value As String)
                _Obra = value
            End Set
        End Property

        Public Property DescrObra As String
            Get
                Return _DescrObra
            End Get
            Set(value As String)
                _DescrObra = value
            End Set
        End Property

        Public Property NumeroVenda As Integer
            Get
                Return _NumeroVenda
            End Get
            Set(value As Integer)
                _NumeroVenda = value
            End Set
        End Property

        ''' <summary>
        ''' ParcTotal is likewise independent of QtdParcelasAReceber and QtdTotalRecebidas, and no
        ''' setter checks that they add up.
        ''' </summary>
        Public Property ParcTotal As Integer
            Get
                Return _ParcTotal
            End Get
            Set(value As Integer)
                _ParcTotal = value
            End Set
        End Property

        Public Property TotalParcelasReceber As Double
            Get
                Return _TotalParcelasReceber
            End Get
            Set(value As Double)
                _TotalParcelasReceber = value
            End Set
        End Property

        Public Property QtdReceberParcEmAtraso As Integer
            Get
                Return _QtdReceberParcEmAtraso
            End Get
            Set(value As Integer)
                _QtdReceberParcEmAtraso = value
            End Set
        End Property

        Public Property TotalParcelaAtrasoReceber As Double
            Get
                Return _TotalParcelaAtrasoReceber
            End Get
            Set(value As Double)
                _TotalParcelaAtrasoReceber = value
            End Set
        End Property

        Public Property QtdParcelasAReceber As Integer
            Get
                Return _QtdParcelasAReceber
            End Get
            Set(value As Integer)
                _QtdParcelasAReceber = value
            End Set
        End Property

        Public Property QtdTotalRecebidas As Integer
            Get
                Return _QtdTotalRecebidas
            End Get
            Set(value As Integer)
                _QtdTotalRecebidas = value
            End Set
        End Property

        Public Property QtdParcelasRecebidasAtraso As Integer
            Get
                Return _QtdParcelasRecebidasAtraso
            End Get
            Set(value As Integer)
                _QtdParcelasRecebidasAtraso = value
            End Set
        End Property

        Public Property TotalParcelasRecebidasAtraso As Double
            Get
                Return _TotalParcelasRecebidasAtraso
            End Get
            Set(value As Double)
                _TotalParcelasRecebidasAtraso = value
            End Set
        End Property

        Public Property QtdParcelasRecebidasEmDia As Integer
            Get
                Return _QtdParcelasRecebidasEmDia
            End Get
            Set(value As Integer)
                _QtdParcelasRecebidasEmDia = value
            End Set
        End Property

        Public Property TotalParcelasRecebidasEmDia As Double
            Get
                Return _TotalParcelasRecebidasEmDia
            End Get
            Set(value As Double)
                _TotalParcelasRecebidasEmDia = value
            End Set
        End Property

        Public Property QtdParcelasRecebidasAdiantada As Integer
            Get
                Return _QtdParcelasRecebidasAdiantada
            End Get
            Set(value As Integer)
                _QtdParcelasRecebidasAdiantada = value
            End Set
        End Property

        Public Property TotalParcelasRecebidasAdiantada As Double
            Get
                Return _TotalParcelasRecebidasAdiantada
            End Get
            Set(value As Double)
                _TotalParcelasRecebidasAdiantada = value
            End Set
        End Property

#Region "IDisposable Support"
        Private disposedValue As Boolean ' Para detectar chamadas redundantes

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' The guard has an empty body, so no resource is released on the first call or any
            ' later one; only the flag below changes.
            If Not Me.disposedValue Then
            End If
            Me.disposedValue = True
        End Sub

        ''' <summary>
        ''' Calls the overridable overload with True. There is no finalizer and no
        ''' GC.SuppressFinalize call, and a second call changes nothing because disposedValue is
        ''' already True.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean).
            Dispose(True)
        End Sub
#End Region

    End Class

End Namespace
