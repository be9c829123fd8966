' Keeps one budget row (Item, Servico, Descricao, Unidade, Curva) with a list of keyed Valor
' entries, and reads and writes those entries by key. A key whose first character is "Q" or "C" is
' split into Tipo and Mes. Any other key gets no Tipo and the Mes text of Date.MinValue. SetValor
' adds to an entry or creates it, and UpdateValor only overwrites one that exists. GetValor,
' GetMes and UltimoValor read entries back, with defaults when nothing matches.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Linq

''' <summary>
''' Classe GestaoOrcamento responsável por armazenar as informações da Curva abc ou pacote em uma estrutura para manipulação.
''' </summary>
<ComClass()>
Public Class GestaoOrcamento

#Region "Classes Internas"
    ''' <summary>
    ''' One stored amount: Chave is the lookup key, and SetValor fills Tipo and Mes from that key.
    ''' </summary>
    Public Class Valor

        Private _tipo As Char, _mes As String
        Private _chave As String
        Private _valor As Double

        Public Sub New()

        End Sub

        Public Property Tipo() As Char
            Get
                Return _tipo
            End Get
            Set(ByVal value As Char)
                _tipo = value
            End Set
        End Property

        Public Property Mes() As String
            Get
                Return _mes
            End Get
            Set(ByVal value As String)
                _mes = value
            End Set
        End Property

        Public Property Chave() As String
            Get
                Return _chave
            End Get
            Set(ByVal value As String)
                _chave = value
            End Set
        End Property

        Public Property Valor() As Double
            Get
                Return _valor
            End Get
            Set(ByVal value As Double)
                _valor = value
            End Set
        End Property

    End Class
#End Region '_Classes Internas

    ''' <summary>
    ''' The first-character prefixes that SetValor recognises in a key.
    ''' </summary>
    Private Const QTDE = "Q"c
    Private Const CUSTO = "C"c

    ''' <summary>
    ''' tipo, mes, index and valorMes are scratch values that each call overwrites, so they mean
    ''' nothing between calls.
    ''' </summary>
    Private tipo As Char = Nothing

    Private mes As String = ""
    Private index As Integer = 0

    Private valorMes As Double = 0

    Private _item, _servico, _descricao, _unidade, _curva As String
    Private _valorAnterior As Double
    Private _indiceCurva As Byte

    Private _valores As New List(Of Valor)

    Public Sub New()

    End Sub

#Region "Properties"
    Public Property Item() As String
        Get
            Return _item
        End Get
        Set(ByVal value As String)
            _item = value
        End Set
    End Property

    Public Property Servico() As String
        Get
            Return _servico
        End Get
        Set(ByVal value As String)
            _servico = value
        End Set
    End Property

    Public Property Descricao() As String
        Get
            Return _descricao
        End Get
        Set(ByVal value As String)
            _descricao = value
        End Set
    End Property

    Public Property Unidade() As String
        Get
            Return _unidade
        End Get
        Set(ByVal value As String)
            _unidade = value
        End Set
    End Property

    Public Property Curva() As String
        Get
            Return _curva
        End Get
        Set(ByVal value As String)
            _curva = value
        End Set
    End Property

    Public Property ValorAnterior() As Double
        Get
            Return _valorAnterior
        End Get
        Set(ByVal value As Double)
            ' A NaN or infinite value is ignored, and the previous ValorAnterior stays.
            If Not (Double.IsNaN(value) Or Double.IsInfinity(value)) Then
                _valorAnterior = value
            End If
        End Set
    End Property

    Public Property IndiceCurva() As Byte
        Get
            Return _indiceCurva
        End Get
        Set(ByVal value As Byte)
            _indiceCurva = value
        End Set
    End Property

    <System.Runtime.InteropServices.ComVisible(False)>
    Public ReadOnly Property Valores As List(Of Valor)
        Get
            Return _valores
        End Get
    End Property
#End Region

    Public Function GetValor(ByVal chave As String) As Double
        Try
            ' A missing key gives 0 instead of an error.
            index = _valores.FindIndex(Function(x) x.Chave = chave)
            valorMes = 0
            If index <> -1 Then
                valorMes = _valores(index).Valor
            End If
            Return valorMes
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function GetMes(ByVal chave As String) As String
        Try
            mes = ""
            index = _valores.FindIndex(Function(x) x.Chave = chave)

            If index <> -1 Then
                mes = _valores(index).Mes
            End If

            ' A missing key, or a Mes text that IsDate rejects, returns today's date as
            ' dd/MM/yyyy; the Catch path returns "0".
            If Not IsDate(mes) Then
                mes = Date.Now.Date().ToString("dd/MM/yyyy")
            End If

            Return mes
        Catch ex As Exception
            Return CStr(0)
        End Try
    End Function

    Public Function UltimoValor(ByVal tipo As Char)
        Dim result As Double = 0
        Try
            If _valores.Count Then
                ' Picks the last entry in insertion order whose Tipo equals the argument or is
                ' unset; keys without a Q or C prefix have an unset Tipo and so match any call.
                Dim Total = _valores.Where(Function(x) x.Tipo = tipo Or x.Tipo = Nothing).LastOrDefault
                If Total IsNot Nothing Then
                    result = Total.Valor
                End If
            End If
            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub SetValor(ByVal chave As String, ByVal valor As Double)
        Try
            ' NaN and infinity count as 0, so the entry is still created, but nothing is added to
            ' an existing one.
            If (Double.IsNaN(valor) Or Double.IsInfinity(valor)) Then
                valor = 0
            End If
            Dim indice = _valores.FindIndex(Function(x) x.Chave = chave)
            tipo = Nothing
            mes = ""

            ' The key must not be empty, since First() throws on an empty key; for example, "Cabc"
            ' stores Tipo "C" and Mes "abc".
            If {QTDE, CUSTO}.Contains(chave.ToArray().First()) Then
                tipo = chave.ToArray().First()
                mes = chave.Substring(1)
            Else
                mes = Date.MinValue.Date.ToString("dd/MM/yyyy")
            End If

            ' Repeated keys accumulate: SetValor(k, 2) then SetValor(k, 3) leaves 5. Tipo and Mes
            ' are set only when the entry is first added.
            If indice <> -1 Then
                _valores(indice).Valor += valor
            Else
                _valores.Add(New Valor With {.Tipo = tipo, .Mes = mes, .Chave = chave, .Valor = valor})
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub UpdateValor(ByVal chave As String, ByVal valor As Double)
        Try
            ' Replaces the amount rather than adding to it, and does nothing for a key not yet
            ' present; NaN and infinity are stored as given.
            index = _valores.FindIndex(Function(x) x.Chave = chave)

            If index <> -1 Then
                _valores(index).Valor = valor
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
