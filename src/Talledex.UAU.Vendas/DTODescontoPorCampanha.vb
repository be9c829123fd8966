Imports System.Runtime.InteropServices
''' <summary>
''' Classe que representa os dados de um medidor da campanha, onde cada medidor descreve uma faixa de parcela
''' a qual esta vinculado um percentual e o tipo de desconto a ser aplicado
''' </summary>
<ComClass()>
Public Class DTODescontoPorCampanha
    Implements IDisposable

#Region "Propriedades"
    ''' <summary>
    ''' Each instance is one range of a campaign. The setters store what they receive without
    ''' validation, so callers must keep ranges and codes consistent. Public members are exposed to
    ''' COM through ComClass, so renaming one changes what late-bound COM clients see.
    ''' </summary>
    Private _tipo As Integer
    Private _descricaoTipo As String
    Private _percentualDesconto As Double
    Private _tipoDesconto As Short
    Private _descricaoTipoDesconto As String
    Private _tipoObra As Short
    ''' <summary>
    ''' Nothing here checks that ParcelaDe does not exceed ParcelaAte, or that either is positive. A
    ''' range of 3 to 12 and one of 12 to 3 are both stored as given.
    ''' </summary>
    Private _parcelaDe As Short
    Private _parcelaAte As Short
    Private __codigoCampanha As Integer
    Private __descCampanha As String
    Private _AteHabiteSe As Boolean
    ''' <summary>
    ''' DoMes and AteMes are also stored unchecked, as plain Integers with no relation enforced
    ''' between them.
    ''' </summary>
    Private _doMes As Integer
    Private _ateMes As Integer
    Private _descontoTipo As Integer
    Private _descrDescontoTipo As String
    Private _descCoeficiente As Double
#End Region

#Region "Indentificação"
    Public Property Tipo() As Integer
        Get
            Return _tipo
        End Get
        Set(ByVal value As Integer)
            _tipo = value
        End Set
    End Property
    ''' <summary>
    ''' Descricao do tipo de medrdor
    ''' </summary>
    Public Property DescricaoTipo() As String
        Get
            Return _descricaoTipo
        End Get
        Set(ByVal value As String)
            _descricaoTipo = value
        End Set
    End Property
    ''' <summary>
    ''' O percentual de desconto do medidor
    ''' </summary>
    Public Property Percentualdesconto() As Double
        Get
            Return _percentualDesconto
        End Get
        Set(ByVal value As Double)
            _percentualDesconto = value
        End Set
    End Property
    ''' <summary>
    ''' Señaliza se o desconto deve ser nas parcelas de valores principal, multa, juros, ou seja baseado no percentual de cada uma das parcelas ou no total da parcela sem seu percentual. Default é principal.
    ''' </summary>
    Public Property TipoDesconto() As Short
        Get
            Return _tipoDesconto
        End Get
        Set(ByVal value As Short)
            _tipoDesconto = value
        End Set
    End Property

    Public Property DescricaoTipoDesconto() As String
        Get
            Return _descricaoTipoDesconto
        End Get
        Set(ByVal value As String)
            _descricaoTipoDesconto = value
        End Set
    End Property

    ''' <summary>
    ''' O tipos de obras desse medidor
    ''' </summary>
    Public Property TipoObra() As Short
        Get
            Return _tipoObra
        End Get
        Set(ByVal value As Short)
            _tipoObra = value
        End Set
    End Property

    ''' <summary>
    ''' Numero da primeira parcela de desconto duma faixa de um medidor de desconto 
    ''' </summary>
    Public Property ParcelaDe() As Short
        Get
            Return _parcelaDe
        End Get
        Set(ByVal value As Short)
            _parcelaDe = value
        End Set
    End Property
    ''' <summary>
    ''' Numero da ultima parcela de desconto de um medidor de desconto
    ''' </summary>
    Public Property ParcelaAte() As Short
        Get
            Return _parcelaAte
        End Get
        Set(ByVal value As Short)
            _parcelaAte = value
        End Set
    End Property

    ''' <summary>
    ''' Codigo da campanha que cada medidor faz parte
    ''' </summary>
    Public Property CodigoCampanha() As Integer
        Get
            Return __codigoCampanha
        End Get
        Set(ByVal value As Integer)
            __codigoCampanha = value
        End Set
    End Property

    ''' <summary>
    ''' Descricao da campanha
    ''' </summary>
    Public Property DescricaoCampanha() As String
        Get
            Return __descCampanha
        End Get
        Set(ByVal value As String)
            __descCampanha = value
        End Set
    End Property

    ''' <summary>
    ''' Indica se o desconto será aplicado até a data de habite-se
    ''' </summary>
    Public Property AteHabiteSe() As Boolean
        Get
            Return _AteHabiteSe
        End Get
        Set(ByVal value As Boolean)
            _AteHabiteSe = value
        End Set
    End Property

    ''' <summary>
    ''' Mês inicial que será aplicado o desconto
    ''' </summary>
    Public Property DoMes() As Integer
        Get
            Return _doMes
        End Get
        Set(ByVal value As Integer)
            _doMes = value
        End Set
    End Property

    ''' <summary>
    ''' Mês final que será aplicado o desconto
    ''' </summary>
    Public Property AteMes() As Integer
        Get
            Return _ateMes
        End Get
        Set(ByVal value As Integer)
            _ateMes = value
        End Set
    End Property

    ''' <summary>
    ''' Tipo do desconto
    ''' </summary>
    Public Property DescontoTipo() As Short
        Get
            ' The field is Integer, but only the Short setter writes it, so narrowing back with
            ' CShort always fits.
            Return CShort(_descontoTipo)
        End Get
        Set(ByVal value As Short)
            _descontoTipo = value
        End Set
    End Property

    ''' <summary>
    ''' Descrição do tipo de desconto
    ''' </summary>
    Public Property DescrDescontoTipo() As String
        Get
            Return _descrDescontoTipo
        End Get
        Set(ByVal value As String)
            ' The setter does not store the text it receives; it maps a code to its description.
            ' Setting "1" and then reading gives "Coeficiente". Setting "Coeficiente", any other
            ' text or Nothing gives an empty string.
            Select Case value
                Case "0"
                    _descrDescontoTipo = "Percentual"
                Case "1"
                    _descrDescontoTipo = "Coeficiente"
                Case Else
                    _descrDescontoTipo = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Coeficiente Descrição do tipo de desconto
    ''' </summary>
    Public Property DescCoeficiente() As Double
        Get
            Return _descCoeficiente
        End Get
        Set(ByVal value As Double)
            _descCoeficiente = value
        End Set
    End Property

#End Region

#Region "IDisposable Support"
    ''' <summary>
    ''' No disposable resources are held. Dispose only sets this flag, so calling it more than once
    ''' is harmless and the properties stay usable afterward.
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

#End Region

End Class
