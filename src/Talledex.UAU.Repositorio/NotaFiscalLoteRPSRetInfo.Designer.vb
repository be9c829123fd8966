Option Strict Off
Option Explicit On
Imports System

	''' <summary>
	''' This object represents the properties and methods of a NotaFiscalLoteRPSRet Requirement.
	''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class NotaFiscalLoteRPSRetInfo
    Inherits Talledex.UAU.DAL.Info
#Region " Class Member Declarations "

    Private _NumNflt_nflr As Integer
    Private _NumProtocoloRec_nflr As String
    Private _SituacaoLote_nflr As Nullable(Of Byte)
    Private _NumLote_nflr As Nullable(Of Integer)

#End Region

    Public Sub New()

    End Sub

    Public Sub New(NumNflt_nflr As Integer, NumProtocoloRec_nflr As String, SituacaoLote_nflr As Byte, NumLote_nflr As Integer)
        Me.NumNflt_nflr = NumNflt_nflr
        Me.NumProtocoloRec_nflr = NumProtocoloRec_nflr
        Me.SituacaoLote_nflr = SituacaoLote_nflr
        Me.NumLote_nflr = NumLote_nflr
    End Sub

#Region " Class Property Declarations "

    Public Overridable Property NumNflt_nflr() As Integer
        Get
            Return Me._NumNflt_nflr
        End Get
        Set
            Me._NumNflt_nflr = value
        End Set
    End Property

    Public Overridable Property NumProtocoloRec_nflr() As String
        Get
            Return Me._NumProtocoloRec_nflr
        End Get
        Set
            Me._NumProtocoloRec_nflr = value
        End Set
    End Property

    Public Overridable Property SituacaoLote_nflr() As Byte
        Get
            Return Me._SituacaoLote_nflr.Value
        End Get
        Set
            Me._SituacaoLote_nflr = CType((value), Nullable(Of Byte))
        End Set
    End Property

    Public Overridable Property NumLote_nflr() As Integer
        Get
            Return Me._NumLote_nflr.Value
        End Get
        Set
            Me._NumLote_nflr = CType((value), Nullable(Of Integer))
        End Set
    End Property

    Public Function ColumnNames() As _NotaFiscalLoteRPSRet.NotaFiscalLoteRPSRetColumnNames
        Static columnNamesCache As _NotaFiscalLoteRPSRet.NotaFiscalLoteRPSRetColumnNames

        If columnNamesCache Is Nothing Then
            columnNamesCache = New _NotaFiscalLoteRPSRet.NotaFiscalLoteRPSRetColumnNames()
        End If

        Return columnNamesCache

    End Function

#End Region

End Class
