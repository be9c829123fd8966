' Carries one record of four values behind Overridable properties, together with a column-name
' object that is created on first use and then cached. The fields are Protected, so subclasses can
' read or write them directly and bypass the properties. CodColgpd_clgpd is Nullable and unwrapped
' on read, so it must be set first.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ContextoLGPDInfo
    Inherits Info
    Protected _Cod_clgpd As Integer
    Protected _Descricao_clgpd As String
    Protected _Resumo_clgpd As String
    Protected _CodColgpd_clgpd As Nullable(Of Integer)

#Region "Construtores"
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' CodColgpd_clgpd arrives as a plain Integer, so this constructor always gives it a value; the
    ''' field stays empty only on an object built with New() whose setter is never called.
    ''' </summary>
    Public Sub New(ByVal Cod_clgpd As Integer, _
            ByVal Descricao_clgpd As String, _
            ByVal Resumo_clgpd As String, _
            ByVal CodColgpd_clgpd As Integer)

        Me.Cod_clgpd = Cod_clgpd
        Me.Descricao_clgpd = Descricao_clgpd
        Me.Resumo_clgpd = Resumo_clgpd
        Me.CodColgpd_clgpd = CodColgpd_clgpd

    End Sub
#End Region

#Region "Propriedades "

    Public Overridable Property Cod_clgpd() As Integer
        Get
            Return _Cod_clgpd
        End Get
        Set(ByVal Value As Integer)
            _Cod_clgpd = Value
        End Set
    End Property

    Public Overridable Property Descricao_clgpd() As String
        Get
            Return _Descricao_clgpd
        End Get
        Set(ByVal Value As String)
            _Descricao_clgpd = Value
        End Set
    End Property

    Public Overridable Property Resumo_clgpd() As String
        Get
            Return _Resumo_clgpd
        End Get
        Set(ByVal Value As String)
            _Resumo_clgpd = Value
        End Set
    End Property

    Public Overridable Property CodColgpd_clgpd() As Integer
        Get
            ' Throws InvalidOperationException if _CodColgpd_clgpd is Nothing.
            Return _CodColgpd_clgpd.Value
        End Get
        Set(ByVal Value As Integer)
            _CodColgpd_clgpd = Value
        End Set
    End Property

#End Region


    Private _colunas As _ContextoLGPD.ContextoLGPDColumnNames
    Public Function ColumnNames() As _ContextoLGPD.ContextoLGPDColumnNames
        If _colunas Is Nothing Then
            _colunas = New _ContextoLGPD.ContextoLGPDColumnNames
        End If
        Return _colunas
    End Function
End Class
