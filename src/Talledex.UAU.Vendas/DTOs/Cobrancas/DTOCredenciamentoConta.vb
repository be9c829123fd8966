' Holds the three codes of an account registration with a digital intermediary behind the
' ICredenciamentoContaDto interface. Each property reads and writes one private field directly,
' with no check, so any value in the type's range is kept as given.
Namespace DTOs.Cobrancas
''' <summary>
''' Account registration with a digital intermediary. Empresa and IntermediarioDigital are Short, so
''' codes must stay between -32768 and 32767. Assigning a larger Integer fails.
''' </summary>
<ComClass()>
Public Class DTOCredenciamentoConta
    Implements Talledex.UAU.Dal.Interfaces.Dto.ICredenciamentoContaDto

    ''' <summary>
    ''' The backing fields carry a codigo prefix that the property names drop.
    ''' </summary>
    Private _codigoEmpresa As Short
    Public Property Empresa As Short Implements Talledex.UAU.Dal.Interfaces.Dto.ICredenciamentoContaDto.Empresa
        Get
            Return _codigoEmpresa
        End Get
        Set(value As Short)
            _codigoEmpresa = value
        End Set
    End Property

    ''' <summary>
    ''' PadraoCobranca is an Integer, unlike the two Short codes, and takes values up to 2147483647.
    ''' </summary>
    Private _codigoPadraoCobranca As Integer
    Public Property PadraoCobranca As Integer Implements Talledex.UAU.Dal.Interfaces.Dto.ICredenciamentoContaDto.PadraoCobranca
        Get
            Return _codigoPadraoCobranca
        End Get
        Set(value As Integer)
            _codigoPadraoCobranca = value
        End Set
    End Property

    Private _codigoIntermediarioDigital As Short
    Public Property IntermediarioDigital As Short Implements Talledex.UAU.Dal.Interfaces.Dto.ICredenciamentoContaDto.IntermediarioDigital
        Get
            Return _codigoIntermediarioDigital
        End Get
        Set(value As Short)
            _codigoIntermediarioDigital = value
        End Set
    End Property
End Class
End Namespace
