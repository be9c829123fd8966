' Holds one row of movement-type category data, with four columns exposed as overridable
' properties. Unlike the Byte-based AtInat in several sibling classes, AtInat_cger here is a plain
' Boolean that reads False until set. Only Anexos_Cger is nullable, and its getter throws until a
' value is stored. The full constructor assigns all four through the setters. ColumnNames supplies
' a cached column-names object from the DAL namespace.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CategoriasDeTipoDeMovimentacaoInfo
    Inherits Info
    Private _Codigo_cger As String
    Private _Desc_cger As String
    Private _Anexos_Cger As System.Nullable(Of Byte)
    ''' <summary>
    ''' Boolean rather than Byte, so callers compare it as True or False and it defaults to False on
    ''' an empty object.
    ''' </summary>
    Private _AtInat_cger As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Goes through the overridable setters and stores a real Byte into Anexos_Cger, so its getter
    ''' works afterwards.
    ''' </summary>
    Public Sub New(ByVal Codigo_cger As String, ByVal Desc_cger As String, ByVal Anexos_Cger As Byte, ByVal AtInat_cger As Boolean)
        Me.Codigo_cger = Codigo_cger
        Me.Desc_cger = Desc_cger
        Me.Anexos_Cger = Anexos_Cger
        Me.AtInat_cger = AtInat_cger
    End Sub

    Public Overridable Property Codigo_cger() As String
        Get
            Return Me._Codigo_cger
        End Get
        Set
            Me._Codigo_cger = Value
        End Set
    End Property

    Public Overridable Property Desc_cger() As String
        Get
            Return Me._Desc_cger
        End Get
        Set
            Me._Desc_cger = Value
        End Set
    End Property

    Public Overridable Property Anexos_Cger() As Byte
        Get
            ' .Value throws InvalidOperationException when Anexos_Cger was never assigned.
            Return Me._Anexos_Cger.Value
        End Get
        Set
            Me._Anexos_Cger = Value
        End Set
    End Property

    Public Overridable Property AtInat_cger() As Boolean
        Get
            Return Me._AtInat_cger
        End Get
        Set
            Me._AtInat_cger = Value
        End Set
    End Property

    Dim _columnNamesCache As _CategoriasDeTipoDeMovimentacao.CategoriasDeTipoDeMovimentacaoColumnNames
    ''' <summary>
    ''' Lazily creates the column-names object, once per instance, and returns the same reference
    ''' after that.
    ''' </summary>
    Public Function ColumnNames() As _CategoriasDeTipoDeMovimentacao.CategoriasDeTipoDeMovimentacaoColumnNames
        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _CategoriasDeTipoDeMovimentacao.CategoriasDeTipoDeMovimentacaoColumnNames
        End If
        Return _columnNamesCache
    End Function
End Class
