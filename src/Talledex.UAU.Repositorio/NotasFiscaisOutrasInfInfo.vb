' Holds four values, three numbers and a description string, each behind an overridable property
' over a protected field, plus a column-names object cached per instance. The full constructor
' assigns them through the setters. The empty constructor leaves the numbers at 0 and the
' description at Nothing, and no value is checked.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class NotasFiscaisOutrasInfInfo
    Inherits Info

    Public Sub New()
    End Sub


    ''' <summary>
    ''' System.Int16 is the same type as the Int16 used by the Empresa_nfoi property.
    ''' </summary>
    Public Sub New(ByVal Empresa_nfoi As System.Int16, ByVal NumNf_nfoi As Integer, ByVal Num_nfoi As Integer, ByVal Descr_nfoi As String)
        Me.Empresa_nfoi = Empresa_nfoi
        Me.NumNf_nfoi = NumNf_nfoi
        Me.Num_nfoi = Num_nfoi
        Me.Descr_nfoi = Descr_nfoi
    End Sub


    Protected _Empresa_nfoi As Int16
    Public Overridable Property Empresa_nfoi() As Int16
        Get
            Return _Empresa_nfoi
        End Get
        Set(ByVal value As Int16)
            _Empresa_nfoi = value
        End Set
    End Property

    Protected _NumNf_nfoi As Integer
    Public Overridable Property NumNf_nfoi() As Integer
        Get
            Return _NumNf_nfoi
        End Get
        Set(ByVal value As Integer)
            _NumNf_nfoi = value
        End Set
    End Property

    Protected _Num_nfoi As Integer
    Public Overridable Property Num_nfoi() As Integer
        Get
            Return _Num_nfoi
        End Get
        Set(ByVal value As Integer)
            _Num_nfoi = value
        End Set
    End Property

    Protected _Descr_nfoi As String
    Public Overridable Property Descr_nfoi() As String
        Get
            Return _Descr_nfoi
        End Get
        Set(ByVal value As String)
            _Descr_nfoi = value
        End Set
    End Property

    ''' <summary>
    ''' Created on the first call, then the same object is returned to later calls on this instance.
    ''' </summary>
    Private ccp As _NotasFiscaisOutrasInf.NotasFiscaisOutrasInfColumnNames
    Public Function ColumnNames() As _NotasFiscaisOutrasInf.NotasFiscaisOutrasInfColumnNames
        If ccp Is Nothing Then ccp = New _NotasFiscaisOutrasInf.NotasFiscaisOutrasInfColumnNames
        Return ccp
    End Function

End Class
