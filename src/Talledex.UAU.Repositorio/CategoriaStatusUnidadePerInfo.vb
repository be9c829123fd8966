' Holds one row of data for a unit-status category. Its five columns are exposed as overridable
' properties over private fields. Only StatusVendidoUnid_csup is backed by a nullable field, so it
' is the one getter that depends on a prior assignment; the others return type defaults on an
' empty object. The full constructor sets every column through its property. ColumnNames returns a
' column-names object from the DAL namespace that is built once per instance.
Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CategoriaStatusUnidadePerInfo
    Inherits Info
    Private _Num_csup As Integer
    Private _Desc_csup As String
    ''' <summary>
    ''' Nullable Integer: after the parameterless constructor it holds no value, and the property
    ''' has no way to put it back into that state once set.
    ''' </summary>
    Private _StatusVendidoUnid_csup As System.Nullable(Of Integer)
    Private _AtInat_csup As Boolean
    Private _DataCad_csup As Date

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' StatusVendidoUnid_csup arrives as a plain Integer, so this constructor always leaves the
    ''' nullable field populated, unless a derived override stores nothing.
    ''' </summary>
    Public Sub New(ByVal Num_csup As Integer, ByVal Desc_csup As String, ByVal StatusVendidoUnid_csup As Integer, ByVal AtInat_csup As Boolean, ByVal DataCad_csup As Date)
        Me.Num_csup = Num_csup
        Me.Desc_csup = Desc_csup
        Me.StatusVendidoUnid_csup = StatusVendidoUnid_csup
        Me.AtInat_csup = AtInat_csup
        Me.DataCad_csup = DataCad_csup
    End Sub

    Public Overridable Property Num_csup() As Integer
        Get
            Return Me._Num_csup
        End Get
        Set
            Me._Num_csup = Value
        End Set
    End Property

    Public Overridable Property Desc_csup() As String
        Get
            Return Me._Desc_csup
        End Get
        Set
            Me._Desc_csup = Value
        End Set
    End Property

    Public Overridable Property StatusVendidoUnid_csup() As Integer
        Get
            ' Raises InvalidOperationException if nothing was ever assigned, rather than returning
            ' 0.
            Return Me._StatusVendidoUnid_csup.Value
        End Get
        Set
            Me._StatusVendidoUnid_csup = Value
        End Set
    End Property

    Public Overridable Property AtInat_csup() As Boolean
        Get
            Return Me._AtInat_csup
        End Get
        Set
            Me._AtInat_csup = Value
        End Set
    End Property

    Public Overridable Property DataCad_csup() As Date
        Get
            Return Me._DataCad_csup
        End Get
        Set
            Me._DataCad_csup = Value
        End Set
    End Property

    Dim _columnNamesCache As _CategoriaStatusUnidadePer.CategoriaStatusUnidadePerColumnNames
    ''' <summary>
    ''' Builds the column-names object the first time it is asked for and hands back that same
    ''' instance on every later call.
    ''' </summary>
    Public Function ColumnNames() As _CategoriaStatusUnidadePer.CategoriaStatusUnidadePerColumnNames
        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _CategoriaStatusUnidadePer.CategoriaStatusUnidadePerColumnNames
        End If
        Return _columnNamesCache
    End Function
End Class
