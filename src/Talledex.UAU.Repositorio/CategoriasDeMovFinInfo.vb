' Holds one row of financial-movement category data as four overridable properties. AtInat_cmf is
' a plain Byte that reads 0 until set, while Anexos_cmf is a nullable Byte whose getter throws
' until set. This difference matters when reading an object from the parameterless constructor.
' The full constructor assigns all four through the setters. ColumnNames caches a column-names
' object from the DAL namespace per instance.
Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CategoriasDeMovFinInfo
    Inherits Info
    Private _Codigo_cmf As String
    Private _Desc_cmf As String
    ''' <summary>
    ''' Plain Byte, unlike AtInat in several sibling classes, so it never throws on read and
    ''' defaults to 0.
    ''' </summary>
    Private _AtInat_cmf As Byte
    Private _Anexos_cmf As System.Nullable(Of Byte)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Stores a real Byte into Anexos_cmf, so after this constructor every getter returns normally.
    ''' </summary>
    Public Sub New(ByVal Codigo_cmf As String, ByVal Desc_cmf As String, ByVal AtInat_cmf As Byte, ByVal Anexos_cmf As Byte)
        Me.Codigo_cmf = Codigo_cmf
        Me.Desc_cmf = Desc_cmf
        Me.AtInat_cmf = AtInat_cmf
        Me.Anexos_cmf = Anexos_cmf
    End Sub

    Public Overridable Property Codigo_cmf() As String
        Get
            Return Me._Codigo_cmf
        End Get
        Set
            Me._Codigo_cmf = Value
        End Set
    End Property

    Public Overridable Property Desc_cmf() As String
        Get
            Return Me._Desc_cmf
        End Get
        Set
            Me._Desc_cmf = Value
        End Set
    End Property

    Public Overridable Property AtInat_cmf() As Byte
        Get
            Return Me._AtInat_cmf
        End Get
        Set
            Me._AtInat_cmf = Value
        End Set
    End Property

    Public Overridable Property Anexos_cmf() As Byte
        Get
            ' InvalidOperationException is raised here when Anexos_cmf holds no value.
            Return Me._Anexos_cmf.Value
        End Get
        Set
            Me._Anexos_cmf = Value
        End Set
    End Property

    Dim _columnNamesCache As _CategoriasDeMovFin.CategoriasDeMovFinColumnNames
    ''' <summary>
    ''' Returns the cached column-names object, building it on the first call only.
    ''' </summary>
    Public Function ColumnNames() As _CategoriasDeMovFin.CategoriasDeMovFinColumnNames
        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _CategoriasDeMovFin.CategoriasDeMovFinColumnNames
        End If
        Return _columnNamesCache
    End Function
End Class
