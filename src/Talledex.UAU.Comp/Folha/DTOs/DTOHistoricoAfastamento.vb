' Holds the detail fields attached to a leave record as independent get/set properties. These
' cover certificate and CID data, accident data, a stability period, the physician's registration
' and links to earlier leaves. Most values, including day counts and numbers, are kept as strings.
' No parsing or range check happens here, so any format rule belongs to the code that fills or
' reads the object. An instance is created by default inside each DTOAfastamento, and like its
' owner it is exposed to COM. Dispose has nothing to release and only sets a flag.
Imports Talledex.UAU.Comp.Folha.DTOs

Namespace Folha.DTOs
<ComClass()> _
Public Class DTOHistoricoAfastamento
    Implements IDisposable

#Region " Membros "

    ''' <summary>
    ''' Kept as a String, while the owning record's NumeroCAT is an Integer. The two are independent
    ''' and are never synchronised here.
    ''' </summary>
    Private _numeroCat As String
    Private _acidenteTransito As String
    ''' <summary>
    ''' Day count stored as text: a caller doing arithmetic must convert it, and an empty or Nothing
    ''' value fails that conversion.
    ''' </summary>
    Private _diasAfastamento As String
    Private _codigoCID As String
    Private _tipoAfastamento As String
    Private _cnpj As String
    Private _onus As String
    ''' <summary>
    ''' Integer indicator with no range check; it reads 0 when unset.
    ''' </summary>
    Private _indicativoEfRetorno As Integer
    ''' <summary>
    ''' Unset stability dates read as Date.MinValue. A missing period can only be detected by
    ''' comparing against that default.
    ''' </summary>
    Private _inicioEstabilidade As Date
    Private _terminoEstabilidade As Date
    Private _dataAlteracaoMotivo As Date
    Private _observacao As String
    Private _nomeMedico As String
    Private _crm As String
    Private _ufcrm As String
    ''' <summary>
    ''' The linked earlier leave is identified by text only. No object reference to another record
    ''' is kept.
    ''' </summary>
    Private _afastamentoVinculadoAnterior As String
    ''' <summary>
    ''' The only numeric day count in this class is a Double, so fractional days are accepted,
    ''' unlike the text-based DiasAfastamento.
    ''' </summary>
    Private _diasPagosPelaEmpresaAnterior As Double
    Private _afastamentoVinculadoAtual As String

#End Region

#Region " Propriedades "

    Public Property NumeroCat() As String
        Get
            Return _numeroCat
        End Get
        Set(ByVal value As String)
            _numeroCat = value
        End Set
    End Property

    Public Property AcidenteTransito() As String
        Get
            Return _acidenteTransito
        End Get
        Set(ByVal value As String)
            _acidenteTransito = value
        End Set
    End Property

    Public Property DiasAfastamento() As String
        Get
            Return _diasAfastamento
        End Get
        Set(ByVal value As String)
            _diasAfastamento = value
        End Set
    End Property

    Public Property CodigoCID() As String
        Get
            Return _codigoCID
        End Get
        Set(ByVal value As String)
            _codigoCID = value
        End Set
    End Property

    Public Property TipoAfastamento() As String
        Get
            Return _tipoAfastamento
        End Get
        Set(ByVal value As String)
            _tipoAfastamento = value
        End Set
    End Property

    Public Property Cnpj() As String
        Get
            Return _cnpj
        End Get
        Set(ByVal value As String)
            _cnpj = value
        End Set
    End Property

    Public Property Onus() As String
        Get
            Return _onus
        End Get
        Set(ByVal value As String)
            _onus = value
        End Set
    End Property

    Public Property IndicativoEfRetorno() As Integer
        Get
            Return _indicativoEfRetorno
        End Get
        Set(ByVal value As Integer)
            _indicativoEfRetorno = value
        End Set
    End Property

    Public Property InicioEstabilidade() As Date
        Get
            Return _inicioEstabilidade
        End Get
        Set(ByVal value As Date)
            _inicioEstabilidade = value
        End Set
    End Property

    Public Property TerminoEstabilidade() As Date
        Get
            Return _terminoEstabilidade
        End Get
        Set(ByVal value As Date)
            _terminoEstabilidade = value
        End Set
    End Property

    Public Property DataAlteracaoMotivo() As Date
        Get
            Return _dataAlteracaoMotivo
        End Get
        Set(ByVal value As Date)
            _dataAlteracaoMotivo = value
        End Set
    End Property

    Public Property Observacao() As String
        Get
            Return _observacao
        End Get
        Set(ByVal value As String)
            _observacao = value
        End Set
    End Property

    Public Property NomeMedico() As String
        Get
            Return _nomeMedico
        End Get
        Set(ByVal value As String)
            _nomeMedico = value
        End Set
    End Property

    Public Property Crm() As String
        Get
            Return _crm
        End Get
        Set(ByVal value As String)
            _crm = value
        End Set
    End Property

    Public Property Ufcrm() As String
        Get
            Return _ufcrm
        End Get
        Set(ByVal value As String)
            _ufcrm = value
        End Set
    End Property

    Public Property AfastamentoVinculadoAnterior() As String
        Get
            Return _afastamentoVinculadoAnterior
        End Get
        Set(ByVal value As String)
            _afastamentoVinculadoAnterior = value
        End Set
    End Property

    Public Property DiasPagosPelaEmpresaAnterior() As Double
        Get
            Return _diasPagosPelaEmpresaAnterior
        End Get
        Set(ByVal value As Double)
            _diasPagosPelaEmpresaAnterior = value
        End Set
    End Property

    Public Property AfastamentoVinculadoAtual() As String
        Get
            Return _afastamentoVinculadoAtual
        End Get
        Set(ByVal value As String)
            _afastamentoVinculadoAtual = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Both paths leave nothing to free: only the flag changes, so repeated calls do nothing
    ''' further.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Routes through the overridable overload with disposing True, so a subclass adds cleanup in
    ''' one place.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose

        Dispose(True)
    End Sub


#Region " IDisposable Support "
    ''' <summary>
    ''' False until the first Dispose call.
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

#End Region

End Class
End Namespace
