Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <exclude />
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CotacaoFornInfo : Inherits Info
    ''' <summary>
    ''' Empresa_cotForn is a Short (−32768 to 32767), while NumCot_cotForn and CodForn_cotForn are
    ''' Integers.
    ''' </summary>
    Private _Empresa_cotForn As Short
    Private _NumCot_cotForn As Integer
    Private _CodForn_cotForn As Integer
    ''' <summary>
    ''' StatusWeb_cotForn is a Byte, so it holds only 0 to 255, and it reads 0 when never assigned.
    ''' </summary>
    Private _StatusWeb_cotForn As Byte

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Each argument passes through its property setter, so overrides in a subclass take effect
    ''' during construction.
    ''' </summary>
    Public Sub New(ByVal Empresa_cotForn As Short, ByVal NumCot_cotForn As Integer, ByVal CodForn_cotForn As Integer, ByVal StatusWeb_cotForn As Byte)
        Me.Empresa_cotForn = Empresa_cotForn
        Me.NumCot_cotForn = NumCot_cotForn
        Me.CodForn_cotForn = CodForn_cotForn
        Me.StatusWeb_cotForn = StatusWeb_cotForn
    End Sub

    Public Overridable Property Empresa_cotForn As Short
        Get
            Return _Empresa_cotForn
        End Get
        Set(ByVal value As Short)
            _Empresa_cotForn = value
        End Set
    End Property

    Public Overridable Property NumCot_cotForn As Integer
        Get
            Return _NumCot_cotForn
        End Get
        Set(ByVal value As Integer)
            _NumCot_cotForn = value
        End Set
    End Property

    Public Overridable Property CodForn_cotForn As Integer
        Get
            Return _CodForn_cotForn
        End Get
        Set(ByVal value As Integer)
            _CodForn_cotForn = value
        End Set
    End Property

    Public Overridable Property StatusWeb_cotForn As Byte
        Get
            Return _StatusWeb_cotForn
        End Get
        Set(ByVal value As Byte)
            _StatusWeb_cotForn = value
        End Set
    End Property

    Private _columnNames As _CotacaoForn.CotacaoFornColumnNames

    ''' <summary>
    ''' Builds the column-names object on the first call; later calls return it.
    ''' </summary>
    Public Function ColumnNames() As _CotacaoForn.CotacaoFornColumnNames
        If IsNothing(_columnNames) Then
            _columnNames = New _CotacaoForn.CotacaoFornColumnNames
        End If
        Return _columnNames
    End Function

End Class
