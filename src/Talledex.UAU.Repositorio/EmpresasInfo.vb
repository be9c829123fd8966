' Holds one row of company data on top of Talledex.UAU.DAL.Info, with a Protected field per column
' wrapped by an Overridable property. Objects are filled either by the empty constructor and
' individual setters, or by the full constructor that routes every argument through its setter.
' Nine fields are Nullable; their properties expose the plain type, so reading one that was never
' set throws InvalidOperationException, while the remaining fields fall back to 0, False or
' Nothing. Because the fields are Protected, derived classes can read or write them directly,
' bypassing the properties. ColumnNames builds and caches an _Empresas.EmpresasColumnNames helper
' per instance.
#Region "Empresas Class"

''' <summary>
''' AutoDual exposes the public members to COM through a generated dual interface whose layout
''' follows member order, so adding or moving members affects compiled COM clients.
''' </summary>
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EmpresasInfo

    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Protected rather than Private, so a derived class can assign fields directly, including
    ''' setting a Nullable field back to Nothing, which the public setters cannot do.
    ''' </summary>
    Protected _Codigo_emp As Int16
    Protected _Desc_emp As String
    Protected _CGC_emp As String
    Protected _IE_emp As String
    Protected _Endereco_emp As String
    Protected _Setor_emp As String
    Protected _Cidade_emp As String
    Protected _UF_emp As String
    Protected _CEP_emp As String
    Protected _Fone_emp As String
    Protected _Fax_emp As String
    ''' <summary>
    ''' Double, so fractional values are kept, and nothing here limits the range or rounds.
    ''' </summary>
    Protected _RedIcms_emp As Double
    Protected _IpiIsenta_emp As Byte
    Protected _AtInat_emp As Byte
    Protected _CodEmPresaNet_emp As String
    ''' <summary>
    ''' Nullable(Of Byte): unset under the empty constructor, and the Anexos_Emp getter throws until
    ''' a value is assigned.
    ''' </summary>
    Protected _Anexos_Emp As Nullable(Of Byte)
    Protected _InscrMunic_emp As String
    Protected _EmpresaFolha_emp As String
    Protected _NumCid_emp As Nullable(Of Int32)
    Protected _Email_emp As String
    ''' <summary>
    ''' A plain Byte, unlike the Nullable OptSimples_emp, so this one reads 0 rather than throwing
    ''' when never set.
    ''' </summary>
    Protected _TipoInsc_emp As Byte
    Protected _NumEnd_emp As String
    Protected _OptSimples_emp As Nullable(Of Byte)
    Protected _QtdeSocio_Emp As Nullable(Of Byte)
    Protected _DDDFone_Emp As String
    Protected _DDDFax_Emp As String
    ''' <summary>
    ''' Nullable(Of Boolean) behind a Boolean property; Nothing can only exist before the first set
    ''' or via a derived class writing the field.
    ''' </summary>
    Protected _IncetivadorCultural_emp As Nullable(Of Boolean)
    Protected _CodIdxCorrPat_Emp As String
    Protected _CodIdxIndPat_Emp As String
    ''' <summary>
    ''' DateTime? field; the DataSimples_emp getter throws when unset instead of yielding
    ''' DateTime.MinValue.
    ''' </summary>
    Protected _DataSimples_emp As Nullable(Of DateTime)
    Protected _InsNIRE_emp As String
    Protected _InsSuframa_emp As String
    Protected _NumBrr_emp As Nullable(Of Int32)
    Protected _NumLogr_emp As Nullable(Of Int32)
    ''' <summary>
    ''' Last of the Nullable Int32 fields; as with NumCid_emp, NumBrr_emp and NumLogr_emp, 0 is a
    ''' stored value distinct from the unset state.
    ''' </summary>
    Protected _CodPesEmpresa_emp As Nullable(Of Int32)
    Protected _CodGrupo_emp As String
    Protected _NomeFantasia_emp As String

    ''' <summary>
    ''' Leaves the nine Nullable fields at Nothing, so reading any of their properties before
    ''' setting it throws.
    ''' </summary>
    Public Sub New()
        MyBase.new()
    End Sub

    ''' <summary>
    ''' Every parameter is non-nullable, so after this call every Nullable field has a value and
    ''' every property can be read. Passing 0 for NumCid_emp stores 0; it does not mean "absent".
    ''' </summary>
    Public Sub New(ByVal Codigo_emp As Int16, ByVal Desc_emp As String, ByVal CGC_emp As String, ByVal IE_emp As String, ByVal Endereco_emp As String, ByVal Setor_emp As String, ByVal Cidade_emp As String, ByVal UF_emp As String, ByVal CEP_emp As String, ByVal Fone_emp As String, ByVal Fax_emp As String, ByVal RedIcms_emp As Double, ByVal IpiIsenta_emp As Byte, ByVal AtInat_emp As Byte, ByVal CodEmPresaNet_emp As String, ByVal Anexos_Emp As Byte, ByVal InscrMunic_emp As String, ByVal EmpresaFolha_emp As String, ByVal NumCid_emp As Int32, ByVal Email_emp As String, ByVal TipoInsc_emp As Byte, ByVal NumEnd_emp As String, ByVal OptSimples_emp As Byte, ByVal QtdeSocio_Emp As Byte, ByVal DDDFone_Emp As String, ByVal DDDFax_Emp As String, ByVal IncetivadorCultural_emp As Boolean, ByVal CodIdxCorrPat_Emp As String, ByVal CodIdxIndPat_Emp As String, ByVal DataSimples_emp As DateTime, ByVal InsNIRE_emp As String, ByVal InsSuframa_emp As String, ByVal NumBrr_emp As Int32, ByVal NumLogr_emp As Int32, ByVal CodPesEmpresa_emp As Int32, ByVal CodGrupo_emp As String, ByVal NomeFantasia_emp As String)
        ' Each assignment goes through an Overridable property, so a derived override runs here
        ' before the derived constructor body.
        Me.Codigo_emp = Codigo_emp
        Me.Desc_emp = Desc_emp
        Me.CGC_emp = CGC_emp
        Me.IE_emp = IE_emp
        Me.Endereco_emp = Endereco_emp
        Me.Setor_emp = Setor_emp
        Me.Cidade_emp = Cidade_emp
        Me.UF_emp = UF_emp
        Me.CEP_emp = CEP_emp
        Me.Fone_emp = Fone_emp
        Me.Fax_emp = Fax_emp
        Me.RedIcms_emp = RedIcms_emp
        Me.IpiIsenta_emp = IpiIsenta_emp
        Me.AtInat_emp = AtInat_emp
        Me.CodEmPresaNet_emp = CodEmPresaNet_emp
        Me.Anexos_Emp = Anexos_Emp
        Me.InscrMunic_emp = InscrMunic_emp
        Me.EmpresaFolha_emp = EmpresaFolha_emp
        Me.NumCid_emp = NumCid_emp
        Me.Email_emp = Email_emp
        Me.TipoInsc_emp = TipoInsc_emp
        Me.NumEnd_emp = NumEnd_emp
        Me.OptSimples_emp = OptSimples_emp
        Me.QtdeSocio_Emp = QtdeSocio_Emp
        Me.DDDFone_Emp = DDDFone_Emp
        Me.DDDFax_Emp = DDDFax_Emp
        Me.IncetivadorCultural_emp = IncetivadorCultural_emp
        Me.CodIdxCorrPat_Emp = CodIdxCorrPat_Emp
        Me.CodIdxIndPat_Emp = CodIdxIndPat_Emp
        Me.DataSimples_emp = DataSimples_emp
        Me.InsNIRE_emp = InsNIRE_emp
        Me.InsSuframa_emp = InsSuframa_emp
        Me.NumBrr_emp = NumBrr_emp
        Me.NumLogr_emp = NumLogr_emp
        Me.CodPesEmpresa_emp = CodPesEmpresa_emp
        Me.CodGrupo_emp = CodGrupo_emp
        Me.NomeFantasia_emp = NomeFantasia_emp
    End Sub


    ''' <summary>
    ''' Plain Int16 key, reading 0 on a new empty object; it holds only -32768 to 32767.
    ''' </summary>
    Public Overridable Property Codigo_emp() As Int16
        Get
            Return Me._Codigo_emp
        End Get
        Set(ByVal Value As Int16)
            Me._Codigo_emp = Value
        End Set
    End Property


    Public Overridable Property Desc_emp() As String
        Get
            Return Me._Desc_emp
        End Get
        Set(ByVal Value As String)
            Me._Desc_emp = Value
        End Set
    End Property


    ''' <summary>
    ''' Stored as given; nothing here checks format, length or digits.
    ''' </summary>
    Public Overridable Property CGC_emp() As String
        Get
            Return Me._CGC_emp
        End Get
        Set(ByVal Value As String)
            Me._CGC_emp = Value
        End Set
    End Property


    Public Overridable Property IE_emp() As String
        Get
            Return Me._IE_emp
        End Get
        Set(ByVal Value As String)
            Me._IE_emp = Value
        End Set
    End Property


    Public Overridable Property Endereco_emp() As String
        Get
            Return Me._Endereco_emp
        End Get
        Set(ByVal Value As String)
            Me._Endereco_emp = Value
        End Set
    End Property


    Public Overridable Property Setor_emp() As String
        Get
            Return Me._Setor_emp
        End Get
        Set(ByVal Value As String)
            Me._Setor_emp = Value
        End Set
    End Property


    Public Overridable Property Cidade_emp() As String
        Get
            Return Me._Cidade_emp
        End Get
        Set(ByVal Value As String)
            Me._Cidade_emp = Value
        End Set
    End Property


    Public Overridable Property UF_emp() As String
        Get
            Return Me._UF_emp
        End Get
        Set(ByVal Value As String)
            Me._UF_emp = Value
        End Set
    End Property


    Public Overridable Property CEP_emp() As String
        Get
            Return Me._CEP_emp
        End Get
        Set(ByVal Value As String)
            Me._CEP_emp = Value
        End Set
    End Property


    Public Overridable Property Fone_emp() As String
        Get
            Return Me._Fone_emp
        End Get
        Set(ByVal Value As String)
            Me._Fone_emp = Value
        End Set
    End Property


    Public Overridable Property Fax_emp() As String
        Get
            Return Me._Fax_emp
        End Get
        Set(ByVal Value As String)
            Me._Fax_emp = Value
        End Set
    End Property


    ''' <summary>
    ''' Returns the stored Double unchanged, 0 when never set.
    ''' </summary>
    Public Overridable Property RedIcms_emp() As Double
        Get
            Return Me._RedIcms_emp
        End Get
        Set(ByVal Value As Double)
            Me._RedIcms_emp = Value
        End Set
    End Property


    Public Overridable Property IpiIsenta_emp() As Byte
        Get
            Return Me._IpiIsenta_emp
        End Get
        Set(ByVal Value As Byte)
            Me._IpiIsenta_emp = Value
        End Set
    End Property


    Public Overridable Property AtInat_emp() As Byte
        Get
            Return Me._AtInat_emp
        End Get
        Set(ByVal Value As Byte)
            Me._AtInat_emp = Value
        End Set
    End Property


    Public Overridable Property CodEmPresaNet_emp() As String
        Get
            Return Me._CodEmPresaNet_emp
        End Get
        Set(ByVal Value As String)
            Me._CodEmPresaNet_emp = Value
        End Set
    End Property


    ''' <summary>
    ''' Reads .Value, so it throws InvalidOperationException on an object built with the empty
    ''' constructor until Anexos_Emp is assigned.
    ''' </summary>
    Public Overridable Property Anexos_Emp() As Byte
        Get
            Return Me._Anexos_Emp.Value
        End Get
        Set(ByVal Value As Byte)
            Me._Anexos_Emp = Value
        End Set
    End Property


    Public Overridable Property InscrMunic_emp() As String
        Get
            Return Me._InscrMunic_emp
        End Get
        Set(ByVal Value As String)
            Me._InscrMunic_emp = Value
        End Set
    End Property


    Public Overridable Property EmpresaFolha_emp() As String
        Get
            Return Me._EmpresaFolha_emp
        End Get
        Set(ByVal Value As String)
            Me._EmpresaFolha_emp = Value
        End Set
    End Property


    ''' <summary>
    ''' After NumCid_emp = 42 the field holds 42 and this getter returns it; before any assignment
    ''' the same read throws.
    ''' </summary>
    Public Overridable Property NumCid_emp() As Int32
        Get
            Return Me._NumCid_emp.Value
        End Get
        Set(ByVal Value As Int32)
            Me._NumCid_emp = Value
        End Set
    End Property


    Public Overridable Property Email_emp() As String
        Get
            Return Me._Email_emp
        End Get
        Set(ByVal Value As String)
            Me._Email_emp = Value
        End Set
    End Property


    Public Overridable Property TipoInsc_emp() As Byte
        Get
            Return Me._TipoInsc_emp
        End Get
        Set(ByVal Value As Byte)
            Me._TipoInsc_emp = Value
        End Set
    End Property


    Public Overridable Property NumEnd_emp() As String
        Get
            Return Me._NumEnd_emp
        End Get
        Set(ByVal Value As String)
            Me._NumEnd_emp = Value
        End Set
    End Property


    ''' <summary>
    ''' Same throwing read as the other Nullable properties; a derived class can check HasValue on
    ''' the Protected field first, but outside callers have no such test.
    ''' </summary>
    Public Overridable Property OptSimples_emp() As Byte
        Get
            Return Me._OptSimples_emp.Value
        End Get
        Set(ByVal Value As Byte)
            Me._OptSimples_emp = Value
        End Set
    End Property


    Public Overridable Property QtdeSocio_Emp() As Byte
        Get
            Return Me._QtdeSocio_Emp.Value
        End Get
        Set(ByVal Value As Byte)
            Me._QtdeSocio_Emp = Value
        End Set
    End Property


    Public Overridable Property DDDFone_Emp() As String
        Get
            Return Me._DDDFone_Emp
        End Get
        Set(ByVal Value As String)
            Me._DDDFone_Emp = Value
        End Set
    End Property


    Public Overridable Property DDDFax_Emp() As String
        Get
            Return Me._DDDFax_Emp
        End Get
        Set(ByVal Value As String)
            Me._DDDFax_Emp = Value
        End Set
    End Property


    ''' <summary>
    ''' The setter takes Boolean, so the property can move between True and False but never back to
    ''' Nothing.
    ''' </summary>
    Public Overridable Property IncetivadorCultural_emp() As Boolean
        Get
            Return Me._IncetivadorCultural_emp.Value
        End Get
        Set(ByVal Value As Boolean)
            Me._IncetivadorCultural_emp = Value
        End Set
    End Property


    Public Overridable Property CodIdxCorrPat_Emp() As String
        Get
            Return Me._CodIdxCorrPat_Emp
        End Get
        Set(ByVal Value As String)
            Me._CodIdxCorrPat_Emp = Value
        End Set
    End Property


    Public Overridable Property CodIdxIndPat_Emp() As String
        Get
            Return Me._CodIdxIndPat_Emp
        End Get
        Set(ByVal Value As String)
            Me._CodIdxIndPat_Emp = Value
        End Set
    End Property


    ''' <summary>
    ''' The DateTime setter wraps the value in the Nullable field; DateTime.MinValue passed here is
    ''' stored as a real date, not as unset.
    ''' </summary>
    Public Overridable Property DataSimples_emp() As DateTime
        Get
            Return Me._DataSimples_emp.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._DataSimples_emp = Value
        End Set
    End Property


    Public Overridable Property InsNIRE_emp() As String
        Get
            Return Me._InsNIRE_emp
        End Get
        Set(ByVal Value As String)
            Me._InsNIRE_emp = Value
        End Set
    End Property


    Public Overridable Property InsSuframa_emp() As String
        Get
            Return Me._InsSuframa_emp
        End Get
        Set(ByVal Value As String)
            Me._InsSuframa_emp = Value
        End Set
    End Property


    ''' <summary>
    ''' Int32 over a Nullable field; throws on read until set, like NumLogr_emp and
    ''' CodPesEmpresa_emp below.
    ''' </summary>
    Public Overridable Property NumBrr_emp() As Int32
        Get
            Return Me._NumBrr_emp.Value
        End Get
        Set(ByVal Value As Int32)
            Me._NumBrr_emp = Value
        End Set
    End Property


    Public Overridable Property NumLogr_emp() As Int32
        Get
            Return Me._NumLogr_emp.Value
        End Get
        Set(ByVal Value As Int32)
            Me._NumLogr_emp = Value
        End Set
    End Property


    ''' <summary>
    ''' Throws when unset; the value is not checked against any other record.
    ''' </summary>
    Public Overridable Property CodPesEmpresa_emp() As Int32
        Get
            Return Me._CodPesEmpresa_emp.Value
        End Get
        Set(ByVal Value As Int32)
            Me._CodPesEmpresa_emp = Value
        End Set
    End Property


    Public Overridable Property CodGrupo_emp() As String
        Get
            Return Me._CodGrupo_emp
        End Get
        Set(ByVal Value As String)
            Me._CodGrupo_emp = Value
        End Set
    End Property


    ''' <summary>
    ''' Last property; a plain string that can be Nothing.
    ''' </summary>
    Public Overridable Property NomeFantasia_emp() As String
        Get
            Return Me._NomeFantasia_emp
        End Get
        Set(ByVal Value As String)
            Me._NomeFantasia_emp = Value
        End Set
    End Property


    ''' <summary>
    ''' Nothing until ColumnNames is first called on this instance.
    ''' </summary>
    Private _columnNames As _Empresas.EmpresasColumnNames

    ''' <summary>
    ''' Returns one cached _Empresas.EmpresasColumnNames per EmpresasInfo instance, creating it on
    ''' the first call.
    ''' </summary>
    Public Function ColumnNames() As _Empresas.EmpresasColumnNames
        If _columnNames Is Nothing Then _columnNames = New _Empresas.EmpresasColumnNames

        Return _columnNames
    End Function

End Class

#End Region
