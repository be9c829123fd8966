' Holds one row of non-conformity category data, with eight columns exposed as overridable
' properties. Four fields (Anexos_cger, DataCad_cger, AtInat_cger and NumVcwf_cger) are nullable
' and sit behind properties of the plain value type. Those four getters therefore throw until the
' matching setter has run, while the string columns read Nothing. The eight-argument constructor
' routes every value through the setters, leaving all nullable fields populated. ColumnNames
' returns a lazily created, per-instance column-names object from the DAL namespace.
Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CategoriasDeNConfInfo
    Inherits Info
    Private _Codigo_cger As String
    Private _Desc_cger As String
    Private _Anexos_cger As System.Nullable(Of Byte)
    Private _CodCategPai_cger As String
    Private _UsrCad_cger As String
    ''' <summary>
    ''' Nullable Date, so the creation date has a distinct no-value state instead of falling back to
    ''' Date.MinValue.
    ''' </summary>
    Private _DataCad_cger As System.Nullable(Of Date)
    Private _AtInat_cger As System.Nullable(Of Byte)
    ''' <summary>
    ''' Nullable Integer. Reading NumVcwf_cger before assignment throws rather than returning 0.
    ''' </summary>
    Private _NumVcwf_cger As System.Nullable(Of Integer)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Every value goes through an overridable setter, so derived overrides run during
    ''' construction. The value-type arguments fill all four nullable fields.
    ''' </summary>
    Public Sub New(ByVal Codigo_cger As String, ByVal Desc_cger As String, ByVal Anexos_cger As Byte, ByVal CodCategPai_cger As String, ByVal UsrCad_cger As String, ByVal DataCad_cger As Date, ByVal AtInat_cger As Byte, ByVal NumVcwf_cger As Integer)
        Me.Codigo_cger = Codigo_cger
        Me.Desc_cger = Desc_cger
        Me.Anexos_cger = Anexos_cger
        Me.CodCategPai_cger = CodCategPai_cger
        Me.UsrCad_cger = UsrCad_cger
        Me.DataCad_cger = DataCad_cger
        Me.AtInat_cger = AtInat_cger
        Me.NumVcwf_cger = NumVcwf_cger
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

    Public Overridable Property Anexos_cger() As Byte
        Get
            Return Me._Anexos_cger.Value
        End Get
        Set
            Me._Anexos_cger = Value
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
            ' .Value fails with InvalidOperationException when no date was stored.
            Return Me._DataCad_cger.Value
        End Get
        Set
            Me._DataCad_cger = Value
        End Set
    End Property

    Public Overridable Property AtInat_cger() As Byte
        Get
            ' Same precondition: AtInat_cger must be assigned before it is read.
            Return Me._AtInat_cger.Value
        End Get
        Set
            Me._AtInat_cger = Value
        End Set
    End Property

    Public Overridable Property NumVcwf_cger() As Integer
        Get
            ' Throws if NumVcwf_cger was never set. Otherwise it returns the stored Integer.
            Return Me._NumVcwf_cger.Value
        End Get
        Set
            Me._NumVcwf_cger = Value
        End Set
    End Property

    Dim _columnNamesCache As _CategoriasDeNConf.CategoriasDeNConfColumnNames
    ''' <summary>
    ''' Builds the column-names object once per instance and returns the same reference on every
    ''' call.
    ''' </summary>
    Public Function ColumnNames() As _CategoriasDeNConf.CategoriasDeNConfColumnNames
        If _columnNamesCache Is Nothing Then
            _columnNamesCache = New _CategoriasDeNConf.CategoriasDeNConfColumnNames
        End If
        Return _columnNamesCache
    End Function
End Class
