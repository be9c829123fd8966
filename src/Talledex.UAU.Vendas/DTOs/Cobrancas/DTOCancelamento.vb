' Carries the identifiers needed to cancel one item through ICancelamentoIntermediarioDto, exposed
' to COM. The caller fills the properties, and the consumer of that interface reads them back
' unchanged, because every property simply stores and returns its backing field with no checks.
' Nothing ties the fields together, so a partly filled instance is accepted as it is. Dispose
' touches none of the fields, so the values can still be read after Dispose.
Namespace DTOs.Cobrancas
<ComClass()>
Public Class DTOCancelamento
    Implements Talledex.UAU.Dal.Interfaces.Dto.ICancelamentoIntermediarioDto

    ''' <summary>
    ''' Integer fields start at 0, so an unset empresa, padraoCobranca, ididc, idUnicoIntermediario
    ''' or numeroIntermediario reads as 0 and cannot be told apart from a real 0.
    ''' </summary>
    Private _empresa As Integer
    Property empresa As Integer Implements Talledex.UAU.Dal.Interfaces.Dto.ICancelamentoIntermediarioDto.empresa
        Get
            Return _empresa
        End Get
        Set(value As Integer)
            _empresa = value
        End Set
    End Property

    Private _padraoCobranca As Integer
    Property padraoCobranca As Integer Implements Talledex.UAU.Dal.Interfaces.Dto.ICancelamentoIntermediarioDto.padraoCobranca
        Get
            Return _padraoCobranca
        End Get
        Set(value As Integer)
            _padraoCobranca = value
        End Set
    End Property

    ''' <summary>
    ''' Short limits banco to the range -32768 to 32767, narrower than the Integer fields beside it.
    ''' </summary>
    Private _banco As Short
    Property banco As Short Implements Talledex.UAU.Dal.Interfaces.Dto.ICancelamentoIntermediarioDto.banco
        Get
            Return _banco
        End Get
        Set(value As Short)
            _banco = value
        End Set
    End Property

    ''' <summary>
    ''' seuNumero and numeroBoleto are Long, so unlike the Integer fields they can hold values above
    ''' 2,147,483,647.
    ''' </summary>
    Private _seuNumero As Long
    Property seuNumero As Long Implements Talledex.UAU.Dal.Interfaces.Dto.ICancelamentoIntermediarioDto.seuNumero
        Get
            Return _seuNumero
        End Get
        Set(value As Long)
            _seuNumero = value
        End Set
    End Property

    Private _numeroBoleto As Long
    Property numeroBoleto As Long Implements Talledex.UAU.Dal.Interfaces.Dto.ICancelamentoIntermediarioDto.numeroBoleto
        Get
            Return _numeroBoleto
        End Get
        Set(value As Long)
            _numeroBoleto = value
        End Set
    End Property

    Private _ididc As Integer
    Property ididc As Integer Implements Talledex.UAU.Dal.Interfaces.Dto.ICancelamentoIntermediarioDto.ididc
        Get
            Return _ididc
        End Get
        Set(value As Integer)
            _ididc = value
        End Set
    End Property

    Private _idUnicoIntermediario As Integer
    Property idUnicoIntermediario As Integer Implements Talledex.UAU.Dal.Interfaces.Dto.ICancelamentoIntermediarioDto.idUnicoIntermediario
        Get
            Return _idUnicoIntermediario
        End Get
        Set(value As Integer)
            _idUnicoIntermediario = value
        End Set
    End Property

    Private _numeroIntermediario As Integer
    Property numeroIntermediario As Integer Implements Talledex.UAU.Dal.Interfaces.Dto.ICancelamentoIntermediarioDto.numeroIntermediario
        Get
            Return _numeroIntermediario
        End Get
        Set(value As Integer)
            _numeroIntermediario = value
        End Set
    End Property

    ''' <summary>
    ''' pedidoNumero is text, so leading zeros are kept as given, and it stays Nothing rather than
    ''' an empty string until set.
    ''' </summary>
    Private _pedidoNumero As String
    Property pedidoNumero As String Implements Talledex.UAU.Dal.Interfaces.Dto.ICancelamentoIntermediarioDto.pedidoNumero
        Get
            Return _pedidoNumero
        End Get
        Set(value As String)
            _pedidoNumero = value
        End Set
    End Property

    ''' <summary>
    ''' The request holds no resources; Dispose only suppresses finalization.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub
End Class
End Namespace
