' Bundles the settings for one CalculoParcela run into a single mutable object whose members are
' filled in one at a time before it is used. Each property, and the
' GetVetorEmpresas/SetVetorEmpresas pair, only stores or returns its own private field, with no
' validation, conversion or link between members. Nothing is set on construction, so a member read
' before being assigned yields its language default.
Imports System
Imports Talledex.UAU

Namespace CalculoParcela
''' <summary>
''' Classe usada para passar parametros para a classe thread
''' </summary>
''' <remarks></remarks>
Public Class ParametrosThread
    ''' <summary>
    ''' Stays Nothing until ParametrosCalculo is assigned, so a reader must not assume a
    ''' calculation-globals object exists.
    ''' </summary>
    Private _ParametrosCalculo As Talledex.UAU.CalculoParcelas.clsGlobaisParcelas
    Private _FiltroSQL As String
    Private _StatusDtConcil As Boolean
    Private _CalculoValorPresente As Boolean
    Private _ProcessandoMapaLucroImob As Boolean
    Private _GravarTabelaSPEDPisCofins As Boolean
    Private _ValorDeposito As Boolean
    Private _CalculaPorDataCancel As Boolean
    ''' <summary>
    ''' Both date fields start at Date.MinValue (midnight, 1 January of year 1) until set, so an
    ''' unset date still reads as a valid Date and cannot be told apart from an assigned one.
    ''' </summary>
    Private _DataVisaoParcela As Date
    Private _DataCalculoParcela As Date
    Private _EmpresaObra As String
    ''' <summary>
    ''' GrupoInicio and GrupoFinal are stored independently; the setters accept any pair, including
    ''' a start above the end, zero or negative values.
    ''' </summary>
    Private _GrupoInicio As Integer
    Private _GrupoFinal As Integer
    ''' <summary>
    ''' Holds whatever recordset object the setter receives; its position and open state are left
    ''' exactly as the caller had them.
    ''' </summary>
    Private _ItensParcelas As UAUADODB.Recordset

    ''' <summary>
    ''' Exposed through a method pair instead of a property, but the pair behaves like one:
    ''' SetVetorEmpresas replaces the field and GetVetorEmpresas returns it, Nothing if never set.
    ''' </summary>
    Private VetorEmpresas As XArrayObject.XArray

    ''' <summary>
    ''' Only runs the base constructor, so every field keeps False, 0, Nothing or Date.MinValue
    ''' until a property is written.
    ''' </summary>
    Sub New()
        MyBase.New()
    End Sub

    Public Property ParametrosCalculo() As Talledex.UAU.CalculoParcelas.clsGlobaisParcelas
        Get
            Return _ParametrosCalculo
        End Get
        Set(ByVal value As Talledex.UAU.CalculoParcelas.clsGlobaisParcelas)
            _ParametrosCalculo = value
        End Set
    End Property

    Public Property FiltroSQL() As String
        Get
            Return _FiltroSQL
        End Get
        Set(ByVal value As String)
            _FiltroSQL = value
        End Set
    End Property

    Public Property StatusDtConcil() As Boolean
        Get
            Return _StatusDtConcil
        End Get
        Set(ByVal value As Boolean)
            _StatusDtConcil = value
        End Set
    End Property

    Public Property CalculoValorPresente() As Boolean
        Get
            Return _CalculoValorPresente
        End Get
        Set(ByVal value As Boolean)
            _CalculoValorPresente = value
        End Set
    End Property

    Public Property ProcessandoMapaLucroImob() As Boolean
        Get
            Return _ProcessandoMapaLucroImob
        End Get
        Set(ByVal value As Boolean)
            _ProcessandoMapaLucroImob = value
        End Set
    End Property

    Public Property GravarTabelaSPEDPisCofins() As Boolean
        Get
            Return _GravarTabelaSPEDPisCofins
        End Get
        Set(ByVal value As Boolean)
            _GravarTabelaSPEDPisCofins = value
        End Set
    End Property

    Public Property ValorDeposito() As Boolean
        Get
            Return _ValorDeposito
        End Get
        Set(ByVal value As Boolean)
            _ValorDeposito = value
        End Set
    End Property

    Public Property CalculaPorDataCancel() As Boolean
        Get
            Return _CalculaPorDataCancel
        End Get
        Set(ByVal value As Boolean)
            _CalculaPorDataCancel = value
        End Set
    End Property

    Public Property DataVisaoParcela() As Date
        Get
            Return _DataVisaoParcela
        End Get
        Set(ByVal value As Date)
            _DataVisaoParcela = value
        End Set
    End Property

    Public Property DataCalculoParcela() As Date
        Get
            Return _DataCalculoParcela
        End Get
        Set(ByVal value As Date)
            _DataCalculoParcela = value
        End Set
    End Property

    Public Property EmpresaObra() As String
        Get
            Return _EmpresaObra
        End Get
        Set(ByVal value As String)
            _EmpresaObra = value
        End Set
    End Property

    Public Property GrupoInicio() As Integer
        Get
            Return _GrupoInicio
        End Get
        Set(ByVal value As Integer)
            _GrupoInicio = value
        End Set
    End Property

    Public Property GrupoFinal() As Integer
        Get
            Return _GrupoFinal
        End Get
        Set(ByVal value As Integer)
            _GrupoFinal = value
        End Set
    End Property

    Public Property ItensParcelas As UAUADODB.Recordset
        Get
            Return Me._ItensParcelas
        End Get
        Set(value As UAUADODB.Recordset)
            Me._ItensParcelas = value
        End Set
    End Property

    Public Function GetVetorEmpresas() As XArrayObject.XArray
        Return VetorEmpresas
    End Function

    Public Sub SetVetorEmpresas(Valor As XArrayObject.XArray)
        VetorEmpresas = Valor
    End Sub
End Class
End Namespace
