Option Strict Off
Option Explicit On
Imports System

	''' <summary>
	''' This object represents the properties and methods of a NotaFiscalLoteRPSNfse Requirement.
	''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class NotaFiscalLoteRPSNfseInfo
    Inherits Talledex.UAU.DAL.Info
#Region " Class Member Declarations "

    Private _Num_nflt As Integer
    Private _DataCad_nflt As DateTime
    Private _ObsRetorno_nflt As String
    Private _TipoEnvio_nflt As Byte
    Private _UsrCad_nflt As String

#End Region

    Public Sub New()

    End Sub

    Public Sub New(Num_nflt As Integer, DataCad_nflt As DateTime, ObsRetorno_nflt As String, TipoEnvio_nflt As Byte, UsrCad_nflt As String)
        Me.Num_nflt = Num_nflt
        Me.DataCad_nflt = DataCad_nflt
        Me.ObsRetorno_nflt = ObsRetorno_nflt
        Me.TipoEnvio_nflt = TipoEnvio_nflt
        Me.UsrCad_nflt = UsrCad_nflt
    End Sub

#Region " Class Property Declarations "

    Public Overridable Property Num_nflt() As Integer
        Get
            Return Me._Num_nflt
        End Get
        Set
            Me._Num_nflt = value
        End Set
    End Property

    Public Overridable Property DataCad_nflt() As DateTime
        Get
            Return Me._DataCad_nflt
        End Get
        Set
            Me._DataCad_nflt = value
        End Set
    End Property

    Public Overridable Property ObsRetorno_nflt() As String
        Get
            Return Me._ObsRetorno_nflt
        End Get
        Set
            Me._ObsRetorno_nflt = value
        End Set
    End Property

    Public Overridable Property TipoEnvio_nflt() As Byte
        Get
            Return Me._TipoEnvio_nflt
        End Get
        Set
            Me._TipoEnvio_nflt = value
        End Set
    End Property

    Public Overridable Property UsrCad_nflt() As String
        Get
            Return Me._UsrCad_nflt
        End Get
        Set
            Me._UsrCad_nflt = value
        End Set
    End Property

    Public Function ColumnNames() As _NotaFiscalLoteRPSNfse.NotaFiscalLoteRPSNfseColumnNames
        Static columnNamesCache As _NotaFiscalLoteRPSNfse.NotaFiscalLoteRPSNfseColumnNames

        If columnNamesCache Is Nothing Then
            columnNamesCache = New _NotaFiscalLoteRPSNfse.NotaFiscalLoteRPSNfseColumnNames()
        End If

        Return columnNamesCache

    End Function

#End Region

End Class
