' Holds one commission installment rule as a mutable property bag that COM clients can use. Each
' property reads and writes its own private field with no validation, and the _cop values and
' TotalComissao are set independently. Dispose releases nothing and only sets a flag.
Namespace DTOs.Comissao
''' <summary>
''' ComClass exposes the public members to COM, which relies on the implicit public parameterless
''' constructor.
''' </summary>
<ComClass()>
Public Class DTOComissaoParcelamento
    Implements IDisposable

#Region " DECLARAÇĂO DE VARIÁVEIS "

    Private _CodCargo_cop As String
    Private _CodHrq_cop As Integer
    Private _NumParcel_cop As Integer
    ''' <summary>
    ''' PorcentRec_cop and PorcentParcCom_cop are stored exactly as given; nothing here limits their
    ''' range or checks them against each other.
    ''' </summary>
    Private _PorcentRec_cop As Double
    Private _PorcentParcCom_cop As Double
    Private _NumCom_cop As Integer
    Private _NumParcelaVenda_cop As Integer
    ''' <summary>
    ''' FormaLiberacao_cop and ParcelamentoAut_cop are Byte, so only values from 0 to 255 can be
    ''' stored in them.
    ''' </summary>
    Private _FormaLiberacao_cop As Byte
    Private _CodPrimeiroIntegrante_cop As Integer
    Private _CodStatusEscritura_cop As Integer
    Private _TipoPar_cop As String
    Private _ParcelamentoAut_cop As Byte

    ''' <summary>
    ''' TotalComissao does not follow the _cop naming and is never filled from the other fields
    ''' here; it stays 0 until a caller sets it.
    ''' </summary>
    Private _TotalComissao As Double


#End Region

#Region " PROPRIEDADES "
    'Propriedades dos campos da tabela CONTR_COMISS_PARCELAMENTO
    Public Property CodCargo_cop() As String
        Get
            Return _CodCargo_cop
        End Get
        Set(ByVal value As String)
            _CodCargo_cop = value
        End Set
    End Property
    Public Property CodHrq_cop() As Integer
        Get
            Return _CodHrq_cop
        End Get
        Set(ByVal value As Integer)
            _CodHrq_cop = value
        End Set
    End Property
    Public Property NumParcel_cop() As Integer
        Get
            Return _NumParcel_cop
        End Get
        Set(ByVal value As Integer)
            _NumParcel_cop = value
        End Set
    End Property
    Public Property PorcentRec_cop() As Double
        Get
            Return _PorcentRec_cop
        End Get
        Set(ByVal value As Double)
            _PorcentRec_cop = value
        End Set
    End Property
    Public Property PorcentParcCom_cop() As Double
        Get
            Return _PorcentParcCom_cop
        End Get
        Set(ByVal value As Double)
            _PorcentParcCom_cop = value
        End Set
    End Property
    Public Property NumCom_cop() As Integer
        Get
            Return _NumCom_cop
        End Get
        Set(ByVal value As Integer)
            _NumCom_cop = value
        End Set
    End Property
    Public Property NumParcelaVenda_cop() As Integer
        Get
            Return _NumParcelaVenda_cop
        End Get
        Set(ByVal value As Integer)
            _NumParcelaVenda_cop = value
        End Set
    End Property
    Public Property FormaLiberacao_cop() As Byte
        Get
            Return _FormaLiberacao_cop
        End Get
        Set(ByVal value As Byte)
            _FormaLiberacao_cop = value
        End Set
    End Property
    Public Property CodPrimeiroIntegrante_cop() As Integer
        Get
            Return _CodPrimeiroIntegrante_cop
        End Get
        Set(ByVal value As Integer)
            _CodPrimeiroIntegrante_cop = value
        End Set
    End Property
    Public Property CodStatusEscritura_cop() As Integer
        Get
            Return _CodStatusEscritura_cop
        End Get
        Set(ByVal value As Integer)
            _CodStatusEscritura_cop = value
        End Set
    End Property
    Public Property TipoPar_cop() As String
        Get
            Return _TipoPar_cop
        End Get
        Set(ByVal value As String)
            _TipoPar_cop = value
        End Set
    End Property
    Public Property ParcelamentoAut_cop() As Byte
        Get
            Return _ParcelamentoAut_cop
        End Get
        Set(ByVal value As Byte)
            _ParcelamentoAut_cop = value
        End Set
    End Property
    ''' <summary>
    ''' Declared with no access modifier, which in a VB class still makes the property Public.
    ''' </summary>
    Property TotalComissao As Double
        Get
            Return Me._TotalComissao
        End Get
        Set(value As Double)
            Me._TotalComissao = value
        End Set
    End Property
#End Region

#Region " IDisposable Support "
    ''' <summary>
    ''' Only records whether Dispose ran; the properties keep working after disposal.
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The empty block has nothing to release, so repeated Dispose calls only set the flag
        ' again.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Esse código foi adicionado por Visual Basic para implementar corretamente o modelo descartável.  
    Sub Dispose() Implements IDisposable.Dispose
        ' Não altere esse código. Põe o código de limpeza acima em Dispose(ByVal disposing As Boolean).
        Dispose(True)
    End Sub
#End Region

#End Region

End Class
End Namespace
