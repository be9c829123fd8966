' Holds one row of input-category data, with four columns exposed as overridable properties over
' private fields. The two Byte columns are kept in nullable fields, so on an object from the
' parameterless constructor their getters throw until a value is set. Strings simply read as
' Nothing. The full constructor sets each column through its property. ColumnNames supplies a
' lazily built, per-instance column-names object from the DAL namespace.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CategoriasDeInsumoInfo
    Inherits Info
    Private _Codigo_cger As String
    Private _Desc_cger As String
    Private _Anexos_Cger As System.Nullable(Of Byte)
    Private _AtInat_cger As System.Nullable(Of Byte)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Passing through the overridable setters means any derived override runs here. Both nullable
    ''' fields end up populated.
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
            ' Throws InvalidOperationException if AtInat_cger has not been assigned. There is no 0
            ' default.
            Return Me._AtInat_cger.Value
        End Get
        Set
            Me._AtInat_cger = Value
        End Set
    End Property

    Dim _columnNamesCache As _CategoriasDeInsumo.CategoriasDeInsumoColumnNames
    ''' <summary>
    ''' Allocates the column-names object only on first use and reuses it for the life of this
    ''' instance.
    ''' </summary>
    Public Function ColumnNames() As _CategoriasDeInsumo.CategoriasDeInsumoColumnNames
        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _CategoriasDeInsumo.CategoriasDeInsumoColumnNames
        End If
        Return _columnNamesCache
    End Function
End Class
