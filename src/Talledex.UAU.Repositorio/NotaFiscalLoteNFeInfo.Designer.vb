Option Strict Off
Option Explicit On
Imports System

	''' <summary>
	''' This object represents the properties and methods of a NotaFiscalLoteNFe Requirement.
	''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class NotaFiscalLoteNFeInfo
    Inherits Talledex.UAU.DAL.Info
#Region " Class Member Declarations "

    Private _Num_nfle As Integer
    Private _NumLote_nfle As Integer
    Private _DataEnvio_nfle As DateTime
    Private _NumRecibo_nfle As String
    Private _ObsRetorno_nfle As String
    Private _Usrcad_nfle As String

#End Region

    Public Sub New()

    End Sub

    Public Sub New(Num_nfle As Integer, NumLote_nfle As Integer, DataEnvio_nfle As DateTime, NumRecibo_nfle As String, ObsRetorno_nfle As String, Usrcad_nfle As String)
        Me.Num_nfle = Num_nfle
        Me.NumLote_nfle = NumLote_nfle
        Me.DataEnvio_nfle = DataEnvio_nfle
        Me.NumRecibo_nfle = NumRecibo_nfle
        Me.ObsRetorno_nfle = ObsRetorno_nfle
        Me.Usrcad_nfle = Usrcad_nfle
    End Sub

#Region " Class Property Declarations "

    Public Overridable Property Num_nfle() As Integer
        Get
            Return Me._Num_nfle
        End Get
        Set
            Me._Num_nfle = value
        End Set
    End Property

    Public Overridable Property NumLote_nfle() As Integer
        Get
            Return Me._NumLote_nfle
        End Get
        Set
            Me._NumLote_nfle = value
        End Set
    End Property

    Public Overridable Property DataEnvio_nfle() As DateTime
        Get
            Return Me._DataEnvio_nfle
        End Get
        Set
            Me._DataEnvio_nfle = value
        End Set
    End Property

    Public Overridable Property NumRecibo_nfle() As String
        Get
            Return Me._NumRecibo_nfle
        End Get
        Set
            Me._NumRecibo_nfle = value
        End Set
    End Property

    Public Overridable Property ObsRetorno_nfle() As String
        Get
            Return Me._ObsRetorno_nfle
        End Get
        Set
            Me._ObsRetorno_nfle = value
        End Set
    End Property

    Public Overridable Property Usrcad_nfle() As String
        Get
            Return Me._Usrcad_nfle
        End Get
        Set
            Me._Usrcad_nfle = value
        End Set
    End Property

    Public Function ColumnNames() As _NotaFiscalLoteNFe.NotaFiscalLoteNFeColumnNames
        Static columnNamesCache As _NotaFiscalLoteNFe.NotaFiscalLoteNFeColumnNames

        If columnNamesCache Is Nothing Then
            columnNamesCache = New _NotaFiscalLoteNFe.NotaFiscalLoteNFeColumnNames()
        End If

        Return columnNamesCache

    End Function

#End Region

End Class
