' Carries three return-processing settings behind IConfigRetornoCobrancaDto, so callers can depend
' on the interface alone. ComClass also exposes the class and its public properties to COM
' clients, which rely on its implicit parameterless constructor.
Imports Talledex.UAU.Dal.Interfaces.Dto

Namespace DTOs.Cobrancas
    ''' <summary>
    ''' Abstração da classe BO.Parametros.ConfigRetornoCobranca 
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class DTOConfigRetornoCobranca
        Implements IConfigRetornoCobrancaDto
#Region " iConfigRetornoCobranca "

        ''' <summary>
        ''' Plain backing fields with no validation. Unset values read as 0 or False.
        ''' </summary>
        Public Property GerarAcrescimoOuControle() As Byte Implements IConfigRetornoCobrancaDto.GerarAcrescimoOuControle
            Get
                Return _gerarAcrescimoOuControle
            End Get
            Set(value As Byte)
                _gerarAcrescimoOuControle = value
            End Set
        End Property
        ''' <summary>
        ''' Byte holds only 0 through 255, so converting a wider value outside that range into
        ''' GerarAcrescimoOuControle throws OverflowException.
        ''' </summary>
        Private _gerarAcrescimoOuControle As Byte

        Public Property ValidarAlcadaAutomaticamente() As Boolean Implements IConfigRetornoCobrancaDto.ValidarAlcadaAutomaticamente
            Get
                Return _validarAlcadaAutomaticamente
            End Get
            Set(value As Boolean)
                _validarAlcadaAutomaticamente = value
            End Set
        End Property
        Private _validarAlcadaAutomaticamente As Boolean

        ''' <summary>
        ''' The class links neither flag to the other, so any combination with
        ''' ValidarAlcadaAutomaticamente can be stored, and consumers must decide how the two
        ''' interact.
        ''' </summary>
        Public Property CancelarRecebimentoDescontoMaiorQueAlcada() As Boolean Implements IConfigRetornoCobrancaDto.CancelarRecebimentoDescontoMaiorQueAlcada
            Get
                Return _cancelarRecebimentoDescontoMaiorQueAlcada
            End Get
            Set(value As Boolean)
                _cancelarRecebimentoDescontoMaiorQueAlcada = value
            End Set
        End Property
        Private _cancelarRecebimentoDescontoMaiorQueAlcada As Boolean
#End Region
    End Class
End Namespace
