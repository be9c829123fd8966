' Holds one row of product-category data as four overridable properties over private fields. The
' Anexos_Cger and AtInat_cger columns are nullable Bytes, so their getters raise an exception on
' an object where they were never assigned. Code and description read as Nothing when unset. The
' four-argument constructor sets every field through its property. ColumnNames caches a
' column-names object from the DAL namespace for each instance.
Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CategoriasDeProdutoInfo
    Inherits Info
    Private _Codigo_cger As String
    Private _Desc_cger As String
    Private _Anexos_Cger As System.Nullable(Of Byte)
    Private _AtInat_cger As System.Nullable(Of Byte)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Both Byte arguments become real values in the nullable fields, so no getter throws on an
    ''' object built this way.
    ''' </summary>
    Public Sub New(ByVal Codigo_cger As String, ByVal Desc_cger As String, ByVal Anexos_Cger As Byte, ByVal AtInat_cger As Byte)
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
            Return Me._Anexos_Cger.Value
        End Get
        Set
            Me._Anexos_Cger = Value
        End Set
    End Property

    Public Overridable Property AtInat_cger() As Byte
        Get
            ' Raises InvalidOperationException when AtInat_cger holds no value, for example after
            ' the parameterless constructor.
            Return Me._AtInat_cger.Value
        End Get
        Set
            Me._AtInat_cger = Value
        End Set
    End Property

    Dim _columnNamesCache As _CategoriasDeProduto.CategoriasDeProdutoColumnNames
    ''' <summary>
    ''' First call creates the column-names object and later calls reuse it.
    ''' </summary>
    Public Function ColumnNames() As _CategoriasDeProduto.CategoriasDeProdutoColumnNames
        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _CategoriasDeProduto.CategoriasDeProdutoColumnNames
        End If
        Return _columnNamesCache
    End Function
End Class
