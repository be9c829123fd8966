' Declares the nested types of ApropriacaoDataPagamento (flag enums, value structures for
' month-by-month checks, an insumo/valor pair and the ParcelaDestino record), plus a COM-visible
' record that pairs planning keys with a critique text. None of these types holds logic: every
' property reads and writes its backing field directly, so a value set by one caller is read back
' unchanged by the next. ParcelaDestino routes three public properties through private properties
' to double-underscore fields, while mes and valor use _mes and _valor directly.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal
Imports Microsoft.VisualBasic
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.ContratosObras
Imports Newtonsoft.Json

Partial Public Class ApropriacaoDataPagamento

    ''' <summary>
    ''' The explicit 0 and 1 values in TpLista, AcaoParcelas and Origem fix the integer each member
    ''' converts to, so any code that stores or compares these as numbers depends on that order
    ''' staying put.
    ''' </summary>
    Public Enum TpLista
        origem = 0
        destino = 1
    End Enum

    ''' <summary>
    ''' As a Structure, MesValidacao is copied on assignment, so changing a field of an element
    ''' taken from a collection alters only the copy unless it is written back. Numeric fields start
    ''' at 0 and strings at Nothing.
    ''' </summary>
    Private Structure MesValidacao
        Public mesOrigem As String
        Public mesDestino As String
        Public valorATransferir As Double
        Public valorDestino As Double
        Public valorAtual As Double
    End Structure
    ''' <summary>
    ''' Also a value type, so the same copy-on-assignment rule applies to its mes and
    ''' valorAposTransf pair.
    ''' </summary>
    Private Structure ValorMesOrigem
        Public mes As String
        Public valorAposTransf As Double
    End Structure

    Public Enum AcaoParcelas
        reduzindo = 0
        aumentando = 1
    End Enum

    Public Enum Origem
        processoPgto = 0
        manutParcelas = 1
    End Enum

    ''' <summary>
    ''' Being a Class, an AjusteSI instance is shared by reference, so an edit through one variable
    ''' is seen by every holder.
    ''' </summary>
    Private Class AjusteSI
        Public Property insumo As String
        Public Property valor As Double
    End Class

    Partial Public Class ParcelaDestino
        Private __valorParcOriginalDesc As Double
        Private __valorBruto As Double
        Private __valorDesconto As Double

        ''' <summary>
        ''' Each public property below reaches its double-underscore field through one of these
        ''' private properties, with no validation, so any Double, including a negative one, is
        ''' stored as given.
        ''' </summary>
        Private Property _valorParcOriginalDesc() As Double
            Get
                Return __valorParcOriginalDesc
            End Get
            Set(ByVal value As Double)
                __valorParcOriginalDesc = value
            End Set
        End Property

        Private Property _valorBruto() As Double
            Get
                Return __valorBruto
            End Get
            Set(ByVal value As Double)
                __valorBruto = value
            End Set
        End Property

        Private Property _valorDesconto() As Double
            Get
                Return __valorDesconto
            End Get
            Set(ByVal value As Double)
                __valorDesconto = value
            End Set
        End Property

        ''' <summary>
        ''' mes and valor bypass that private layer and use _mes and _valor directly.
        ''' </summary>
        Public Property mes() As String
            Get
                Return _mes
            End Get
            Set(ByVal value As String)
                _mes = value
            End Set
        End Property

        Public Property valor() As Double
            Get
                Return _valor
            End Get
            Set(ByVal value As Double)
                _valor = value
            End Set
        End Property

        Public Property valorParcOriginalDesc() As Double
            Get
                Return _valorParcOriginalDesc
            End Get
            Set(ByVal value As Double)
                _valorParcOriginalDesc = value
            End Set
        End Property

        Public Property valorBruto() As Double
            Get
                Return _valorBruto
            End Get
            Set(ByVal value As Double)
                _valorBruto = value
            End Set
        End Property

        Public Property valorDesconto() As Double
            Get
                Return _valorDesconto
            End Get
            Set(ByVal value As Double)
                _valorDesconto = value
            End Set
        End Property
    End Class
End Class

''' <summary>
''' ComClass makes the compiler expose this class and its public properties to COM clients through
''' generated interfaces.
''' </summary>
<Microsoft.VisualBasic.ComClass()>
Public Class DadosPlanejamentoComCritica
    ''' <summary>
    ''' EmpresaPl is a Short, so assigned values must lie between -32768 and 32767; converting a
    ''' wider Integer such as 40000 fails with an OverflowException.
    ''' </summary>
    Private _empresaPl As Short
    Private _obraPl As String
    Private _produtoPl As Integer
    Private _contratoPl As Integer
    Private _itemPL As String
    Private _servicoPl As String
    Private _insumoPL As String

    ''' <summary>
    ''' DescCritica holds a free-text description alongside the keys; like the other String fields,
    ''' it is Nothing until set.
    ''' </summary>
    Private _descCritica As String

    Public Property EmpresaPl() As Short
        Get
            Return _empresaPl
        End Get
        Set(ByVal value As Short)
            _empresaPl = value
        End Set
    End Property
    Public Property ObraPl() As String
        Get
            Return _obraPl
        End Get
        Set(ByVal value As String)
            _obraPl = value
        End Set
    End Property
    Public Property ProdutoPl() As Integer
        Get
            Return _produtoPl
        End Get
        Set(ByVal value As Integer)
            _produtoPl = value
        End Set
    End Property
    Public Property ContratoPL() As Integer
        Get
            Return _contratoPl
        End Get
        Set(ByVal value As Integer)
            _contratoPl = value
        End Set
    End Property
    Public Property ItemPl() As String
        Get
            Return _itemPL
        End Get
        Set(ByVal value As String)
            _itemPL = value
        End Set
    End Property
    Public Property ServicoPl() As String
        Get
            Return _servicoPl
        End Get
        Set(ByVal value As String)
            _servicoPl = value
        End Set
    End Property
    Public Property InsumoPl() As String
        Get
            Return _insumoPL
        End Get
        Set(ByVal value As String)
            _insumoPL = value
        End Set
    End Property
    Public Property DescCritica() As String
        Get
            Return _descCritica
        End Get
        Set(ByVal value As String)
            _descCritica = value
        End Set
    End Property
End Class
