' Holds the inputs of one transfer of value from insumoOrigem to insumoDestino for a given
' empresa, obra, produto, contrato, item, servico and month. It also carries the destination
' coefficient, a price-without-coefficient flag and a general decimal-place count. The full
' constructor fills every field in one call, while the parameterless one leaves them at their
' defaults for callers to set through the properties. No value is validated or derived: each
' property only stores and returns its field.
Imports System.Runtime.InteropServices

Namespace SiPendente
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class SiPendenteTransfVerba

    ''' <summary>
    ''' Held as Short although the constructor accepts Integer, so the narrowing happens in the
    ''' constructor.
    ''' </summary>
    Private _empresa As Short
    Private _obra As String
    Private _produto As Integer
    Private _contrato As Integer
    Private _item As String
    Private _servico As String
    Private _mesPL As Date
    Private _insumoOrigem As String
    Private _insumoDestino As String
    Private _valorTransf As Double
    Private _qtdeServicoNoMes As Double
    Private _coeficienteDest As Double
    Private _precoSemCoeficiente As Boolean
    ''' <summary>
    ''' Stays 0 when the parameterless constructor is used and the property is never assigned.
    ''' </summary>
    Private _qtdeCasasDecimaisGeral As Integer

    'campos da FN_ConverterQtde às vezes não vêm preenchidos
    'simplificando o comportamento, grava-se no objeto a qtde de casas decimais
    'para não depender do retorno da função.
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Parameters list produto before contrato, unlike the field order above, so positional callers
    ''' must follow this list; swapping the two Integer arguments still compiles.
    ''' </summary>
    Public Sub New(ByVal empresa As Integer, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer,
                   ByVal item As String, ByVal servico As String, ByVal mes As Date, ByVal insumoOrigem As String,
                   ByVal insumoDestino As String, ByVal valorTransf As Double, ByVal qtdeServicoMes As Double,
                   ByVal coeficienteDestino As Double, ByVal precoSemCoeficiente As Boolean, ByVal qtdeCasasDecGeral As Integer)

        ' CShort throws OverflowException for values outside -32768 to 32767, for example 40000,
        ' while 1500 converts unchanged.
        Me._empresa = CShort(empresa)
        Me._obra = obra
        Me._contrato = contrato
        Me._produto = produto
        Me._item = item
        Me._servico = servico
        Me._mesPL = mes
        Me._insumoOrigem = insumoOrigem
        Me._insumoDestino = insumoDestino
        ' valorTransf, qtdeServicoMes and coeficienteDestino are stored as given, with no check on
        ' sign or zero, so a coefficient of 0 is kept as 0.
        Me._valorTransf = valorTransf
        Me._qtdeServicoNoMes = qtdeServicoMes
        Me._coeficienteDest = coeficienteDestino
        Me._precoSemCoeficiente = precoSemCoeficiente
        Me._qtdeCasasDecimaisGeral = qtdeCasasDecGeral

    End Sub


    Public Property Empresa() As Short
        Get
            Return Me._empresa
        End Get
        Set(ByVal Value As Short)
            Me._empresa = Value
        End Set
    End Property


    Public Property Obra() As String
        Get
            Return Me._obra
        End Get
        Set(ByVal Value As String)
            Me._obra = Value
        End Set
    End Property


    Public Property Produto() As Integer
        Get
            Return Me._produto
        End Get
        Set(ByVal Value As Integer)
            Me._produto = Value
        End Set
    End Property


    Public Property Contrato() As Integer
        Get
            Return Me._contrato
        End Get
        Set(ByVal Value As Integer)
            Me._contrato = Value
        End Set
    End Property


    Public Property Item() As String
        Get
            Return Me._item
        End Get
        Set(ByVal Value As String)
            Me._item = Value
        End Set
    End Property


    Public Property Servico() As String
        Get
            Return Me._servico
        End Get
        Set(ByVal Value As String)
            Me._servico = Value
        End Set
    End Property


    ''' <summary>
    ''' Keeps the whole Date passed in, including any time part, because nothing here moves it to
    ''' the start of the month.
    ''' </summary>
    Public Property MesPL() As Date
        Get
            Return Me._mesPL
        End Get
        Set(ByVal Value As Date)
            Me._mesPL = Value
        End Set
    End Property


    Public Property InsumoOrigem() As String
        Get
            Return Me._insumoOrigem
        End Get
        Set(ByVal Value As String)
            Me._insumoOrigem = Value
        End Set
    End Property


    Public Property InsumoDestino() As String
        Get
            Return Me._insumoDestino
        End Get
        Set(ByVal Value As String)
            Me._insumoDestino = Value
        End Set
    End Property


    Public Property ValorTransf() As Double
        Get
            Return Me._valorTransf
        End Get
        Set(ByVal Value As Double)
            Me._valorTransf = Value
        End Set
    End Property


    Public Property QtdeServicoMes() As Double
        Get
            Return Me._qtdeServicoNoMes
        End Get
        Set(ByVal Value As Double)
            Me._qtdeServicoNoMes = Value
        End Set
    End Property


    Public Property CoeficienteDest() As Double
        Get
            Return Me._coeficienteDest
        End Get
        Set(ByVal Value As Double)
            Me._coeficienteDest = Value
        End Set
    End Property

    Public Property PrecoSemCoeficiente() As Boolean
        Get
            Return Me._precoSemCoeficiente
        End Get
        Set(ByVal Value As Boolean)
            Me._precoSemCoeficiente = Value
        End Set
    End Property


    ''' <summary>
    ''' Accepts any Integer without a range check, so a negative decimal count is stored as given.
    ''' </summary>
    Public Property QtdeCasasDecimaisGeral() As Integer
        Get
            Return Me._qtdeCasasDecimaisGeral
        End Get
        Set(ByVal Value As Integer)
            Me._qtdeCasasDecimaisGeral = Value
        End Set
    End Property

End Class
End Namespace
