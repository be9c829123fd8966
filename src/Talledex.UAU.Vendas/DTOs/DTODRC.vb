' Holds one record's values in plain read/write properties so it can be passed between layers and,
' through the ComClass attribute, to COM clients. Each property reads or writes its own private
' field with no validation, conversion or change notification, so whatever a caller assigns is
' returned unchanged. The Dispose pair holds no resources and only sets a flag that nothing else
' in the class reads, so an instance stays fully usable after disposal.
Imports System.Runtime.InteropServices

Namespace DTOs
''' <summary>
''' ComClass makes Visual Basic generate a COM interface for the public members; no class, interface
''' or event identifiers are passed to the attribute, so none are fixed in this code.
''' </summary>
<Microsoft.VisualBasic.ComClass()>
Public Class DTODrc
    Implements IDisposable

    Private _NumeroDRC As Integer
    Private _NU_CNPJ_AGRUPADOR As String
    Private _NU_CNPJ_CONSTRUTORA As String
    Private _NU_APF As Integer
    Private _NO_EMPREENDIMENTO As String
    Private _NU_CPF_CNPJ_MUTUARIO As String
    Private _NO_MUTUARIO As String
    Private _NU_CONTRATO As String
    ''' <summary>
    ''' Backs DT_VENCIMENTO despite the different spelling, so a text search for the property name
    ''' will not reach this field.
    ''' </summary>
    Private _DT_VECIMENTO As Date
    ''' <summary>
    ''' Like the other Date fields, this stays at Date.MinValue until assigned, so an unset date
    ''' cannot be told apart from a date deliberately set to that value.
    ''' </summary>
    Private _DT_PAGAMENTO As Date
    Private _DT_REMESSA As Date
    ''' <summary>
    ''' Decimal keeps paid amounts exact in base ten, so 0.1 + 0.2 is exactly 0.3 here, with no
    ''' binary rounding error.
    ''' </summary>
    Private _VR_PAGO As Decimal
    Private _NU_CONTA_CORRENTE As String
    ''' <summary>
    ''' Byte limits NO_OPERACAO to 0 through 255; a caller passing a wider value such as 300 fails
    ''' in its own conversion before the setter runs.
    ''' </summary>
    Private _NO_OPERACAO As Byte
    Private _UsrCad As String
    Private _DataCad As date
    ''' <summary>
    ''' Defaults to False, so a new instance reads as inactive until Ativo is set.
    ''' </summary>
    Private _Ativo As Boolean
    Private _UsrAtInat As String
    Private _DataAtInat As date


#Region "protriedades"

    Property NumeroDRC() As Integer
        Get
            Return _NumeroDRC
        End Get
        Set(ByVal value As Integer)
            _NumeroDRC = value
        End Set
    End Property

    Property NU_CNPJ_AGRUPADOR() As String
        Get
            Return _NU_CNPJ_AGRUPADOR
        End Get
        Set(ByVal value As String)
            _NU_CNPJ_AGRUPADOR = value
        End Set
    End Property

    Property NU_CNPJ_CONSTRUTORA() As String
        Get
            Return _NU_CNPJ_CONSTRUTORA
        End Get
        Set(ByVal value As String)
            _NU_CNPJ_CONSTRUTORA = value
        End Set
    End Property

    Property NU_APF() As Integer
        Get
            Return _NU_APF
        End Get
        Set(ByVal value As Integer)
            _NU_APF = value
        End Set
    End Property

    Property NO_EMPREENDIMENTO() As String
        Get
            Return _NO_EMPREENDIMENTO
        End Get
        Set(ByVal value As String)
            _NO_EMPREENDIMENTO = value
        End Set
    End Property

    Property NU_CPF_CNPJ_MUTUARIO() As String
        Get
            Return _NU_CPF_CNPJ_MUTUARIO
        End Get
        Set(ByVal value As String)
            _NU_CPF_CNPJ_MUTUARIO = value
        End Set
    End Property

    Property NO_MUTUARIO() As String
        Get
            Return _NO_MUTUARIO
        End Get
        Set(ByVal value As String)
            _NO_MUTUARIO = value
        End Set
    End Property

    Property NU_CONTRATO() As String
        Get
            Return _NU_CONTRATO
        End Get
        Set(ByVal value As String)
            _NU_CONTRATO = value
        End Set
    End Property

    Property DT_VENCIMENTO() As Date
        Get
            Return _DT_VECIMENTO
        End Get
        Set(ByVal value As Date)
            _DT_VECIMENTO = value
        End Set
    End Property

    Property DT_PAGAMENTO() As Date
        Get
            Return _DT_PAGAMENTO
        End Get
        Set(ByVal value As Date)
            _DT_PAGAMENTO = value
        End Set
    End Property

    Property DT_REMESSA() As Date
        Get
            Return _DT_REMESSA
        End Get
        Set(ByVal value As Date)
            _DT_REMESSA = value
        End Set
    End Property

    Property VR_PAGO() As Decimal
        Get
            Return _VR_PAGO
        End Get
        Set(ByVal value As Decimal)
            _VR_PAGO = value
        End Set
    End Property

    Property NU_CONTA_CORRENTE() As String
        Get
            Return _NU_CONTA_CORRENTE
        End Get
        Set(ByVal value As String)
            _NU_CONTA_CORRENTE = value
        End Set
    End Property

    Property NO_OPERACAO() As Byte
        Get
            Return _NO_OPERACAO
        End Get
        Set(ByVal value As Byte)
            _NO_OPERACAO = value
        End Set
    End Property


    Property UsrCad() As String
        Get
            Return _UsrCad
        End Get
        Set(ByVal value As String)
            _UsrCad = value
        End Set
    End Property

    Property DataCad() As date
        Get
            Return _DataCad
        End Get
        Set(ByVal value As Date)
            _DataCad = value
        End Set
    End Property

    Property Ativo() As Boolean
        Get
            Return _Ativo
        End Get
        Set(ByVal value As Boolean)
            _Ativo = value
        End Set
    End Property

    Property UsrAtInat() As String
        Get
            Return _UsrAtInat
        End Get
        Set(ByVal value As String)
            _UsrAtInat = value
        End Set
    End Property

    Property DataAtInat() As date
        Get
            Return _DataAtInat
        End Get
        Set(ByVal value As Date)
            _DataAtInat = value
        End Set
    End Property

#End Region

#Region "IDisposable Support"
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Nothing is released in either branch; the first call and every later call end the same
        ' way, with the flag set to True.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Passes True as an explicit disposal; no property checks disposedValue, so reads and
        ' writes keep working afterwards.
        Dispose(True)
    End Sub

#End Region


End Class
End Namespace
