' COM-visible bundle of a calculated-installment result: the ReceberRecebidaParcelas data with its
' ReceberRecebidaParamInfo, a table name, a database name, a company/obra list and a sale-item
' query string. The fields are assigned only by the six-argument constructor. They are exposed
' through read-only properties, so the references cannot be swapped after creation. An instance
' built with the parameterless constructor therefore returns Nothing from every property.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio

Namespace Classes
<ComClass()> _
Public Class ParcelaCalculadaNoTempo
    Implements IDisposable

#Region "Variáveis"

    Private _ParcelasCalculadas As ReceberRecebidaParcelas
    Private _ReceberRecebidaParamInfo As ReceberRecebidaParamInfo
    Private _NomeTabela As String
    Private _NomeBanco As String
    Private _ListaEmpresaObra As String
    Private _ConsultaItensVenda As String

#End Region

#Region "Propriedades"

    Public ReadOnly Property ParcelasCalculadas() As ReceberRecebidaParcelas
        Get
            Return Me._ParcelasCalculadas
        End Get
    End Property

    Public ReadOnly Property ReceberRecebidaParamInfo() As ReceberRecebidaParamInfo
        Get
            Return Me._ReceberRecebidaParamInfo
        End Get
    End Property

    Public ReadOnly Property NomeTabela() As String
        Get
            Return Me._NomeTabela
        End Get
    End Property

    Public ReadOnly Property NomeBanco() As String
        Get
            Return Me._NomeBanco
        End Get
    End Property

    Public ReadOnly Property ListaEmpresasObras() As String
        Get
            Return Me._ListaEmpresaObra
        End Get
    End Property

    Public ReadOnly Property ConsultaItensVenda() As String
        Get
            Return Me._ConsultaItensVenda
        End Get
    End Property

#End Region

#Region "Construtores"
    ''' <summary>
    ''' Leaves every field Nothing. COM creation through ComClass requires a public parameterless
    ''' constructor.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' NomeBD is stored as NomeBanco and ListaEmpresasObrasCalculadas as ListaEmpresasObras. Every
    ''' argument is stored as given, without checks.
    ''' </summary>
    Public Sub New(ParcelasCalculadas As ReceberRecebidaParcelas, NomeTabela As String, infoParametros As ReceberRecebidaParamInfo, ListaEmpresasObrasCalculadas As String, ConsultaPorItensVenda As String, NomeBD As String)
        Me._ParcelasCalculadas = ParcelasCalculadas
        Me._NomeTabela = NomeTabela
        Me._NomeBanco = NomeBD
        Me._ReceberRecebidaParamInfo = infoParametros
        Me._ListaEmpresaObra = ListaEmpresasObrasCalculadas
        Me._ConsultaItensVenda = ConsultaPorItensVenda
    End Sub

#End Region

#Region "IDisposable Support"

    Private disposedValue As Boolean

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The check has no body, so Dispose releases nothing and only sets the flag. Repeated
        ' calls have no further effect.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

#End Region

End Class
End Namespace
