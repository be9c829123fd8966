' Holds the data of one employee leave record as independent get/set properties. It does no
' validation or computation, and no property is checked against another. Callers must keep related
' values consistent themselves, such as DataInicio with DataTermino, or NumeroMovimentacaoInicial
' with NumeroMovimentacaoRetorno. The nested Historico object is created with the instance, so its
' properties can be read without setup unless a caller replaces it with Nothing. The ComClass
' attribute exposes the class to COM clients. Dispose only marks the instance as disposed and
' releases nothing.
Imports Talledex.UAU.Comp.Folha.DTOs

Namespace Folha.DTOs
<ComClass()> _
Public Class DTOAfastamento
    Implements IDisposable

#Region " Membros "
    ''' <summary>
    ''' Integer codes default to 0 until set, so a code that was never assigned cannot be told apart
    ''' from a real code 0.
    ''' </summary>
    Private _codigoCapacitacaoRH As Integer
    Private _codigoPessoa As Integer
    ''' <summary>
    ''' Stored as a Byte, so a caller converting a larger Integer code gets an OverflowException at
    ''' its own call site, before the setter runs.
    ''' </summary>
    Private _codigoSituacao As Byte
    Private _codigoEmpresa As Integer
    Private _numeroMovimentacaoInicial As Integer
    Private _numeroMovimentacaoRetorno As Integer
    Private _quantidadeMovimentoInicio As Integer
    Private _numeroMotivo As Integer
    Private _numeroAfastamento As Integer
    ''' <summary>
    ''' Byte range again: only values 0 to 255 can be stored, and no meaning of the value is
    ''' enforced here.
    ''' </summary>
    Private _sexo As Byte
    Private _funcionarioEstaDeFerias As Boolean
    Private _mesEstaFechado As Boolean
    ''' <summary>
    ''' Month strings stay Nothing until assigned, and their format is never checked.
    ''' </summary>
    Private _mesAberto As String
    Private _mesFechado As String
    Private _nomeFuncionario As String
    Private _obra As String
    ''' <summary>
    ''' Held as a Byte rather than a Boolean, so any value from 0 to 255 is accepted.
    ''' </summary>
    Private _utilizarMesComercial As Byte
    Private _processoFoiGerado As Boolean
    ''' <summary>
    ''' Unset dates keep Date's default of 1 January of year 1 (Date.MinValue), which is what
    ''' readers get if the caller never filled them.
    ''' </summary>
    Private _dataInicio As Date
    Private _dataTermino As Date
    Private _origemDaAlteracao As Integer
    Private _numeroDoProcesso As Integer
    ''' <summary>
    ''' Explicitly set to 0, the same as the Integer default. This number is separate from
    ''' Historico.NumeroCat, which is a String, and nothing here copies one to the other.
    ''' </summary>
    Private _NumeroCAT As Integer = 0
    ''' <summary>
    ''' Created with the record, so Historico is never Nothing unless a caller assigns Nothing.
    ''' Disposing this record does not touch it.
    ''' </summary>
    Private _historico As New DTOHistoricoAfastamento

#End Region


#Region " Propriedades "
#End Region

#Region " Métodos "
#Region "Properties"

    Public Property CodigoCapacitacaoRH() As Integer
        Get
            Return _codigoCapacitacaoRH
        End Get
        Set(ByVal value As Integer)
            _codigoCapacitacaoRH = value
        End Set
    End Property

    Public Property CodigoPessoa() As Integer
        Get
            Return _codigoPessoa
        End Get
        Set(ByVal value As Integer)
            _codigoPessoa = value
        End Set
    End Property

    Public Property CodigoSituacao() As Byte
        Get
            Return _codigoSituacao
        End Get
        Set(ByVal value As Byte)
            _codigoSituacao = value
        End Set
    End Property


    Public Property CodigoEmpresa() As Integer
        Get
            Return _codigoEmpresa
        End Get
        Set(ByVal value As Integer)
            _codigoEmpresa = value
        End Set
    End Property

    Public Property NumeroMovimentacaoInicial() As Integer
        Get
            Return _numeroMovimentacaoInicial
        End Get
        Set(ByVal value As Integer)
            _numeroMovimentacaoInicial = value
        End Set
    End Property

    Public Property NumeroMovimentacaoRetorno() As Integer
        Get
            Return _numeroMovimentacaoRetorno
        End Get
        Set(ByVal value As Integer)
            _numeroMovimentacaoRetorno = value
        End Set
    End Property

    Public Property QuantidadeMovimentoInicio() As Integer
        Get
            Return _quantidadeMovimentoInicio
        End Get
        Set(ByVal value As Integer)
            _quantidadeMovimentoInicio = value
        End Set
    End Property

    Public Property NumeroMotivo() As Integer
        Get
            Return _numeroMotivo
        End Get
        Set(ByVal value As Integer)
            _numeroMotivo = value
        End Set
    End Property

    Public Property NumeroAfastamento() As Integer
        Get
            Return _numeroAfastamento
        End Get
        Set(ByVal value As Integer)
            _numeroAfastamento = value
        End Set
    End Property

    Public Property Sexo() As Byte
        Get
            Return _sexo
        End Get
        Set(ByVal value As Byte)
            _sexo = value
        End Set
    End Property

    Public Property FuncionarioEstaDeFerias() As Boolean
        Get
            Return _funcionarioEstaDeFerias
        End Get
        Set(ByVal value As Boolean)
            _funcionarioEstaDeFerias = value
        End Set
    End Property

    Public Property MesEstaFechado() As Boolean
        Get
            Return _mesEstaFechado
        End Get
        Set(ByVal value As Boolean)
            _mesEstaFechado = value
        End Set
    End Property

    Public Property MesAberto() As String
        Get
            Return _mesAberto
        End Get
        Set(ByVal value As String)
            _mesAberto = value
        End Set
    End Property

    Public Property MesFechado() As String
        Get
            Return _mesFechado
        End Get
        Set(ByVal value As String)
            _mesFechado = value
        End Set
    End Property

    Public Property NomeFuncionario() As String
        Get
            Return _nomeFuncionario
        End Get
        Set(ByVal value As String)
            _nomeFuncionario = value
        End Set
    End Property

    Public Property Obra() As String
        Get
            Return _obra
        End Get
        Set(ByVal value As String)
            _obra = value
        End Set
    End Property

    Public Property UtilizarMesComercial() As Byte
        Get
            Return _utilizarMesComercial
        End Get
        Set(ByVal value As Byte)
            _utilizarMesComercial = value
        End Set
    End Property

    Public Property ProcessoFoiGerado() As Boolean
        Get
            Return _processoFoiGerado
        End Get
        Set(ByVal value As Boolean)
            _processoFoiGerado = value
        End Set
    End Property

    Public Property DataInicio() As Date
        Get
            Return _dataInicio
        End Get
        Set(ByVal value As Date)
            _dataInicio = value
        End Set
    End Property

    Public Property DataTermino() As Date
        Get
            Return _dataTermino
        End Get
        Set(ByVal value As Date)
            _dataTermino = value
        End Set
    End Property
    '@Se 1 programas, 0 Api
    Public Property OrigemAlteracao() As Integer
        Get
            Return _origemDaAlteracao
        End Get
        Set(ByVal value As Integer)
            _origemDaAlteracao = value
        End Set
    End Property
    '@Número do processo na instancia (GAPP)
    Public Property NumeroDoProcesso() As Integer
        Get
            Return _numeroDoProcesso
        End Get
        Set(ByVal value As Integer)
            _numeroDoProcesso = value
        End Set
    End Property

    ''' <summary>
    ''' The setter replaces the reference. Two records given the same history object share every
    ''' later change made through either of them.
    ''' </summary>
    Public Property Historico() As DTOHistoricoAfastamento
        Get
            Return _historico
        End Get
        Set(ByVal value As DTOHistoricoAfastamento)
            _historico = value
        End Set
    End Property

    Public Property NumeroCAT() As Integer
        Get
            Return _NumeroCAT
        End Get
        Set(ByVal value As Integer)
            _NumeroCAT = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The disposedValue test guards an empty block, so the only effect is setting the flag.
    ''' Calling Dispose more than once is therefore harmless.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements System.IDisposable.Dispose
        ' Não altere esse código. Coloque o código de limpeza no método Dispose(ByVal disposing As Boolean).
        Dispose(True)
    End Sub

#End Region

#Region " IDisposable Support "
    ''' <summary>
    ''' Starts False and becomes True on the first Dispose call. Nothing else in the class reads it.
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

#End Region

End Class


End Namespace
