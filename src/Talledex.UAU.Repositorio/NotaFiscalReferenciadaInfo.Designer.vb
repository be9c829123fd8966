Option Strict Off
Option Explicit On
Imports System

	''' <summary>
	''' This object represents the properties and methods of a NotaFiscalReferenciada Requirement.
	''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class NotaFiscalReferenciadaInfo
    Inherits Talledex.UAU.DAL.Info
#Region " Class Member Declarations "

    Protected _EmpresaNF_nfr As Short
    Protected _NumNF_nfr As Integer
    Protected _Num_nfr As Integer
    Protected _EntSai_nfr As Byte
    Protected _EmpresaNFRef_nfr As Short
    Protected _NumNFRef_nfr As Integer

#End Region

    Public Sub New()

    End Sub

    Public Sub New(EmpresaNF_nfr As Short, NumNF_nfr As Integer, Num_nfr As Integer, EntSai_nfr As Byte, EmpresaNFRef_nfr As Short, NumNFRef_nfr As Integer)
        Me.EmpresaNF_nfr = EmpresaNF_nfr
        Me.NumNF_nfr = NumNF_nfr
        Me.Num_nfr = Num_nfr
        Me.EntSai_nfr = EntSai_nfr
        Me.EmpresaNFRef_nfr = EmpresaNFRef_nfr
        Me.NumNFRef_nfr = NumNFRef_nfr
    End Sub

#Region " Class Property Declarations "

    Public Overridable Property EmpresaNF_nfr() As Short
        Get
            Return Me._EmpresaNF_nfr
        End Get
        Set
            Me._EmpresaNF_nfr = value
        End Set
    End Property

    Public Overridable Property NumNF_nfr() As Integer
        Get
            Return Me._NumNF_nfr
        End Get
        Set
            Me._NumNF_nfr = value
        End Set
    End Property

    Public Overridable Property Num_nfr() As Integer
        Get
            Return Me._Num_nfr
        End Get
        Set
            Me._Num_nfr = value
        End Set
    End Property

    Public Overridable Property EntSai_nfr() As Byte
        Get
            Return Me._EntSai_nfr
        End Get
        Set
            Me._EntSai_nfr = value
        End Set
    End Property

    Public Overridable Property EmpresaNFRef_nfr() As Short
        Get
            Return Me._EmpresaNFRef_nfr
        End Get
        Set
            Me._EmpresaNFRef_nfr = value
        End Set
    End Property

    Public Overridable Property NumNFRef_nfr() As Integer
        Get
            Return Me._NumNFRef_nfr
        End Get
        Set
            Me._NumNFRef_nfr = value
        End Set
    End Property

    Public Function ColumnNames() As _NotaFiscalReferenciada.NotaFiscalReferenciadaColumnNames
        Static columnNamesCache As _NotaFiscalReferenciada.NotaFiscalReferenciadaColumnNames

        If columnNamesCache Is Nothing Then
            columnNamesCache = New _NotaFiscalReferenciada.NotaFiscalReferenciadaColumnNames()
        End If

        Return columnNamesCache

    End Function

#End Region

End Class
