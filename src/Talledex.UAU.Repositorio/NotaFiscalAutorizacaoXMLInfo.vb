''' <summary>
''' Holds one set of values in Protected fields behind overridable properties, assigned through
''' setters after New() or all together by the full constructor. No field is Nullable, so every
''' property can be read on a fresh instance: numbers give 0, strings Nothing and DataCad_nfax
''' DateTime.MinValue. ColumnNames lazily caches one
''' _NotaFiscalAutorizacaoXML.NotaFiscalAutorizacaoXMLColumnNames per instance, and AutoDual
''' publishes the members as a dual COM interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class NotaFiscalAutorizacaoXMLInfo
Inherits Talledex.UAU.DAL.Info

#Region " Variáveis Locais "

    ''' <summary>
    ''' Protected, so derived classes may read or write them without going through the properties.
    ''' </summary>
    Protected _Num_nfax As Int32
    ''' <summary>
    ''' Int16 storage, limited to -32768 through 32767.
    ''' </summary>
    Protected _EmpresaNF_nfax As Int16
    Protected _NumNF_nfax As Int32
    Protected _CodPes_nfax As Int32
    Protected _UsrCad_nfax As String
    Protected _DataCad_nfax As Date

#End Region

#Region " Construtores "

    ''' <summary>
    ''' Fields keep their type defaults; no property read fails on an instance built this way.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Sets all six members, in declaration order, through their properties.
    ''' </summary>
    Public Sub New( _
            ByVal Num_nfax As Int32, _
            ByVal EmpresaNF_nfax As Int16, _
            ByVal NumNF_nfax As Int32, _
            ByVal CodPes_nfax As Int32, _
            ByVal UsrCad_nfax As String, _
            ByVal DataCad_nfax As Date _
    )
        MyBase.New()
        ' Me. is required because each parameter has the same name as the property it sets.
        ' Overridable properties mean subclass overrides run here.
        Me.Num_nfax = Num_nfax
        Me.EmpresaNF_nfax = EmpresaNF_nfax
        Me.NumNF_nfax = NumNF_nfax
        Me.CodPes_nfax = CodPes_nfax
        Me.UsrCad_nfax = UsrCad_nfax
        Me.DataCad_nfax = DataCad_nfax
    End Sub

#End Region

#Region " Propriedades "

    Public Overridable Property Num_nfax() As Int32
        Get
            Return _Num_nfax
        End Get
        Set(ByVal Value As Int32)
            _Num_nfax = Value
        End Set
    End Property

    Public Overridable Property EmpresaNF_nfax() As Int16
        Get
            Return _EmpresaNF_nfax
        End Get
        Set(ByVal Value As Int16)
            _EmpresaNF_nfax = Value
        End Set
    End Property

    Public Overridable Property NumNF_nfax() As Int32
        Get
            Return _NumNF_nfax
        End Get
        Set(ByVal Value As Int32)
            _NumNF_nfax = Value
        End Set
    End Property

    Public Overridable Property CodPes_nfax() As Int32
        Get
            Return _CodPes_nfax
        End Get
        Set(ByVal Value As Int32)
            _CodPes_nfax = Value
        End Set
    End Property

    Public Overridable Property UsrCad_nfax() As String
        Get
            Return _UsrCad_nfax
        End Get
        Set(ByVal Value As String)
            _UsrCad_nfax = Value
        End Set
    End Property

    Public Overridable Property DataCad_nfax() As Date
        Get
            Return _DataCad_nfax
        End Get
        Set(ByVal Value As Date)
            _DataCad_nfax = Value
        End Set
    End Property

#End Region

#Region " Classes Internas "

    Private _ColumnNames As _NotaFiscalAutorizacaoXML.NotaFiscalAutorizacaoXMLColumnNames

    ''' <summary>
    ''' First call creates the column-name object; each later call returns that same instance.
    ''' </summary>
    Public Function ColumnNames() As _NotaFiscalAutorizacaoXML.NotaFiscalAutorizacaoXMLColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _NotaFiscalAutorizacaoXML.NotaFiscalAutorizacaoXMLColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
