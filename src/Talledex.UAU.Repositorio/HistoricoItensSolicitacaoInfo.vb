' Keeps the eight values of one HistoricoItensSolicitacao record on an Info subclass, exposed to
' COM through an automatically generated dual class interface. Every field is a plain value or
' string with no Nullable wrapper, so every property can be read at any time. Unset values read as
' 0, Nothing or DateTime.MinValue. The previous and later coefficient and price pairs are stored
' side by side but never compared or computed from each other. ColumnNames lazily caches one
' companion object per instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class HistoricoItensSolicitacaoInfo
    Inherits Info

#Region " Construtores "

    ''' <summary>
    ''' With no Nullable fields, an instance built this way is fully readable: numbers read 0,
    ''' UsrAlt_his reads Nothing and DataAlt_his reads DateTime.MinValue.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The four Double arguments run coefficient-then-price for the Ant pair and then for the Pos
    ''' pair. They share one type, so swapping two of them compiles without error and silently
    ''' stores the values in the wrong properties.
    ''' </summary>
    Public Sub New(Num_his As Int32, NumIsap_his As Int32, DataAlt_his As DateTime, CoefAprovadoAnt_his As Double, PrecoAprovadoAnt_his As Double, CoefAprovadoPos_his As Double, PrecoAprovadoPos_his As Double, UsrAlt_his As String)

        Me.Num_his = Num_his
        Me.NumIsap_his = NumIsap_his
        Me.DataAlt_his = DataAlt_his
        Me.CoefAprovadoAnt_his = CoefAprovadoAnt_his
        Me.PrecoAprovadoAnt_his = PrecoAprovadoAnt_his
        Me.CoefAprovadoPos_his = CoefAprovadoPos_his
        Me.PrecoAprovadoPos_his = PrecoAprovadoPos_his
        Me.UsrAlt_his = UsrAlt_his

    End Sub


#End Region

#Region " Propriedades "

    Private _Num_his As Int32
    Public Overridable Property Num_his() As Int32
        Get
            Return _Num_his
        End Get
        Set(ByVal Value As Int32)
            _Num_his = Value
        End Set
    End Property

    Private _NumIsap_his As Int32
    Public Overridable Property NumIsap_his() As Int32
        Get
            Return _NumIsap_his
        End Get
        Set(ByVal Value As Int32)
            _NumIsap_his = Value
        End Set
    End Property

    Private _DataAlt_his As DateTime
    Public Overridable Property DataAlt_his() As DateTime
        Get
            Return _DataAlt_his
        End Get
        Set(ByVal Value As DateTime)
            _DataAlt_his = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored independently of CoefAprovadoPos_his. For example, passing 1.5 and 2.0 keeps exactly
    ''' those two values, and no difference or ratio is derived here.
    ''' </summary>
    Private _CoefAprovadoAnt_his As Double
    Public Overridable Property CoefAprovadoAnt_his() As Double
        Get
            Return _CoefAprovadoAnt_his
        End Get
        Set(ByVal Value As Double)
            _CoefAprovadoAnt_his = Value
        End Set
    End Property

    Private _PrecoAprovadoAnt_his As Double
    Public Overridable Property PrecoAprovadoAnt_his() As Double
        Get
            Return _PrecoAprovadoAnt_his
        End Get
        Set(ByVal Value As Double)
            _PrecoAprovadoAnt_his = Value
        End Set
    End Property

    Private _CoefAprovadoPos_his As Double
    Public Overridable Property CoefAprovadoPos_his() As Double
        Get
            Return _CoefAprovadoPos_his
        End Get
        Set(ByVal Value As Double)
            _CoefAprovadoPos_his = Value
        End Set
    End Property

    Private _PrecoAprovadoPos_his As Double
    Public Overridable Property PrecoAprovadoPos_his() As Double
        Get
            Return _PrecoAprovadoPos_his
        End Get
        Set(ByVal Value As Double)
            _PrecoAprovadoPos_his = Value
        End Set
    End Property

    Private _UsrAlt_his As String
    Public Overridable Property UsrAlt_his() As String
        Get
            Return _UsrAlt_his
        End Get
        Set(ByVal Value As String)
            _UsrAlt_his = Value
        End Set
    End Property

#End Region

#Region " Column Names "

    ''' <summary>
    ''' Stays Nothing until ColumnNames is first called.
    ''' </summary>
    Private _ColumnNames As _HistoricoItensSolicitacao.HistoricoItensSolicitacaoColumnNames

    ''' <summary>
    ''' Builds the companion object on the first call and returns the same cached object afterwards
    ''' for this instance.
    ''' </summary>
    Public Function ColumnNames() As _HistoricoItensSolicitacao.HistoricoItensSolicitacaoColumnNames

        If _ColumnNames Is Nothing Then
            _ColumnNames = New _HistoricoItensSolicitacao.HistoricoItensSolicitacaoColumnNames()
        End If

        Return _ColumnNames

    End Function
#End Region

End Class
