' Holds one row of segment-category data, with five columns exposed as overridable properties over
' private fields. None of the fields is nullable, so every getter returns something even on an
' object from the parameterless constructor: Nothing for the strings, False, 0 and Date.MinValue.
' The five-argument constructor fills the fields through the setters. ColumnNames lazily supplies
' a cached column-names object from the DAL namespace.
Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CategoriaSegmentoInfo
    Inherits Info
    Private _Num_seg As Integer
    Private _Desc_seg As String
    Private _AtInat_seg As Boolean
    Private _DataCad_seg As Date
    Private _UsrCad_seg As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Uses the overridable setters rather than the fields, so overrides in a derived class take
    ''' part in construction.
    ''' </summary>
    Public Sub New(ByVal Num_seg As Integer, ByVal Desc_seg As String, ByVal AtInat_seg As Boolean, ByVal DataCad_seg As Date, ByVal UsrCad_seg As String)
        Me.Num_seg = Num_seg
        Me.Desc_seg = Desc_seg
        Me.AtInat_seg = AtInat_seg
        Me.DataCad_seg = DataCad_seg
        Me.UsrCad_seg = UsrCad_seg
    End Sub

    Public Overridable Property Num_seg() As Integer
        Get
            Return Me._Num_seg
        End Get
        Set
            Me._Num_seg = Value
        End Set
    End Property

    Public Overridable Property Desc_seg() As String
        Get
            Return Me._Desc_seg
        End Get
        Set
            Me._Desc_seg = Value
        End Set
    End Property

    Public Overridable Property AtInat_seg() As Boolean
        Get
            Return Me._AtInat_seg
        End Get
        Set
            Me._AtInat_seg = Value
        End Set
    End Property

    Public Overridable Property DataCad_seg() As Date
        Get
            Return Me._DataCad_seg
        End Get
        Set
            Me._DataCad_seg = Value
        End Set
    End Property

    Public Overridable Property UsrCad_seg() As String
        Get
            Return Me._UsrCad_seg
        End Get
        Set
            Me._UsrCad_seg = Value
        End Set
    End Property

    ''' <summary>
    ''' Private per-instance cache. It stays Nothing until ColumnNames first runs, and that call
    ''' fills it.
    ''' </summary>
    Dim _columnNamesCache As _CategoriaSegmento.CategoriaSegmentoColumnNames
    Public Function ColumnNames() As _CategoriaSegmento.CategoriaSegmentoColumnNames
        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _CategoriaSegmento.CategoriaSegmentoColumnNames
        End If
        Return _columnNamesCache
    End Function
End Class
