Option Strict Off
Option Explicit On
Imports System

	''' <summary>
	''' This object represents the properties and methods of a NotaFiscalEnvio Requirement.
	''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class NotaFiscalEnvioInfo
    Inherits Talledex.UAU.DAL.Info
#Region " Class Member Declarations "

    Private _Empresa_nfev As Short
    Private _NumNf_nfev As Integer
    Private _NumNflt_nfev As Integer

#End Region

    Public Sub New()

    End Sub

    Public Sub New(Empresa_nfev As Short, NumNf_nfev As Integer, NumNflt_nfev As Integer)
        Me.Empresa_nfev = Empresa_nfev
        Me.NumNf_nfev = NumNf_nfev
        Me.NumNflt_nfev = NumNflt_nfev
    End Sub

#Region " Class Property Declarations "

    Public Overridable Property Empresa_nfev() As Short
        Get
            Return Me._Empresa_nfev
        End Get
        Set
            Me._Empresa_nfev = value
        End Set
    End Property

    Public Overridable Property NumNf_nfev() As Integer
        Get
            Return Me._NumNf_nfev
        End Get
        Set
            Me._NumNf_nfev = value
        End Set
    End Property

    Public Overridable Property NumNflt_nfev() As Integer
        Get
            Return Me._NumNflt_nfev
        End Get
        Set
            Me._NumNflt_nfev = value
        End Set
    End Property

    Public Function ColumnNames() As _NotaFiscalEnvio.NotaFiscalEnvioColumnNames
        Static columnNamesCache As _NotaFiscalEnvio.NotaFiscalEnvioColumnNames

        If columnNamesCache Is Nothing Then
            columnNamesCache = New _NotaFiscalEnvio.NotaFiscalEnvioColumnNames()
        End If

        Return columnNamesCache

    End Function

#End Region

End Class
