' Holds one row of comment-category data, with nine columns exposed as overridable properties.
' Four fields (Anexos_Cger, DataCad_cger, AtInat_cger and NumVcwf_CGer) are nullable, while their
' properties use the plain value type. Reading any of these four on an object from the
' parameterless constructor, before it is assigned, therefore throws. The nine-argument
' constructor routes every value through the setters and so populates all four. ColumnNames
' returns a lazily created, per-instance column-names object from the DAL namespace.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CategoriasDeComentarioInfo
    Inherits Info
    Private _Codigo_cger As String
    Private _Desc_cger As String
    Private _Anexos_Cger As System.Nullable(Of Byte)
    Private _CodCategPai_cger As String
    Private _UsrCad_cger As String
    ''' <summary>
    ''' Nullable Date, unlike the plain Date fields in some sibling classes, so an unset creation
    ''' date reads as an exception rather than Date.MinValue.
    ''' </summary>
    Private _DataCad_cger As System.Nullable(Of Date)
    Private _AtInat_cger As System.Nullable(Of Byte)
    Private _NumVcwf_CGer As System.Nullable(Of Integer)
    ''' <summary>
    ''' Plain Boolean, so it reads False until assigned.
    ''' </summary>
    Private _GerarAvaliacao_cger As Boolean

    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Each argument is a non-nullable value or a string, so after this constructor the four
    ''' nullable fields all hold values and their getters return normally.
    ''' </summary>
    Public Sub New(ByVal Codigo_cger As String, ByVal Desc_cger As String, ByVal Anexos_Cger As Byte, ByVal CodCategPai_cger As String, ByVal UsrCad_cger As String, ByVal DataCad_cger As Date, ByVal AtInat_cger As Byte, ByVal NumVcwf_CGer As Integer, ByVal GerarAvaliacao_cger As Boolean)
        Me.Codigo_cger = Codigo_cger
        Me.Desc_cger = Desc_cger
        Me.Anexos_Cger = Anexos_Cger
        Me.CodCategPai_cger = CodCategPai_cger
        Me.UsrCad_cger = UsrCad_cger
        Me.DataCad_cger = DataCad_cger
        Me.AtInat_cger = AtInat_cger
        Me.NumVcwf_CGer = NumVcwf_CGer
        Me.GerarAvaliacao_cger = GerarAvaliacao_cger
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

    Public Overridable Property CodCategPai_cger() As String
        Get
            Return Me._CodCategPai_cger
        End Get
        Set
            Me._CodCategPai_cger = Value
        End Set
    End Property

    Public Overridable Property UsrCad_cger() As String
        Get
            Return Me._UsrCad_cger
        End Get
        Set
            Me._UsrCad_cger = Value
        End Set
    End Property

    Public Overridable Property DataCad_cger() As Date
        Get
            ' .Value throws InvalidOperationException when no date has been stored.
            Return Me._DataCad_cger.Value
        End Get
        Set
            Me._DataCad_cger = Value
        End Set
    End Property

    Public Overridable Property AtInat_cger() As Byte
        Get
            ' Returns the stored Byte. An unset field raises InvalidOperationException instead of
            ' yielding 0.
            Return Me._AtInat_cger.Value
        End Get
        Set
            Me._AtInat_cger = Value
        End Set
    End Property

    Public Overridable Property NumVcwf_CGer() As Integer
        Get
            ' Same rule as the other nullable getters: an assignment must come before the read.
            Return Me._NumVcwf_CGer.Value
        End Get
        Set
            Me._NumVcwf_CGer = Value
        End Set
    End Property

    Public Overridable Property GerarAvaliacao_cger() As Boolean
        Get
            Return Me._GerarAvaliacao_cger
        End Get
        Set
            Me._GerarAvaliacao_cger = Value
        End Set
    End Property

    Dim _columnNamesCache As _CategoriasDeComentario.CategoriasDeComentarioColumnNames
    ''' <summary>
    ''' The first call allocates the column-names object and later calls return the cached
    ''' reference.
    ''' </summary>
    Public Function ColumnNames() As _CategoriasDeComentario.CategoriasDeComentarioColumnNames
        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _CategoriasDeComentario.CategoriasDeComentarioColumnNames
        End If
        Return _columnNamesCache
    End Function
End Class
