' Holds one record's values as typed properties over private fields, with no behaviour beyond
' storing them and returning a cached column-names object. Objects come either from New(), which
' leaves every field at its default, or from the full constructor, which routes each argument
' through the Overridable setters. The choice of constructor decides whether the nullable-backed
' getters can be read: after New() each throws until assigned, while the full constructor assigns
' all of them. ColumnNames is independent of the stored values.
Imports System
''' <summary>
''' AutoDual builds a COM interface from the public members in declaration order. Adding, removing
''' or reordering them changes it for early-bound COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class RegistroControleMaterialInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' The four leading fields are Integer or String, so after New() they read 0 or Nothing and
    ''' never throw.
    ''' </summary>
    Private _Num_ContMat As Integer
    Private _ResRec_ContMat As String
    Private _Cod_ContMat As String
    Private _Obra_ContMat As String
    ''' <summary>
    ''' These nullable value fields (supplier, approval, the dates, responsible, attachments) stay
    ''' Nothing after New(). Their non-nullable properties throw InvalidOperationException when read
    ''' in that state.
    ''' </summary>
    Private _CodFornecedor_ContMat As Integer?
    ''' <summary>
    ''' This field is Byte?, while _TipoOrigem_ContMat is plain Byte. An unset Aprovado_ContMat
    ''' therefore throws on read, whereas an unset TipoOrigem_ContMat reads 0.
    ''' </summary>
    Private _Aprovado_ContMat As Byte?
    Private _NotaFiscal_ContMat As String
    ''' <summary>
    ''' The three DateTime? fields here (_DtRegistro_ContMat, _DtCad_ContMat, _DtAlt_ContMat) throw
    ''' through their getters when unset. The String fields between them read Nothing instead.
    ''' </summary>
    Private _DtRegistro_ContMat As DateTime?
    Private _IdenTLocal_ContMat As String
    Private _DtCad_ContMat As DateTime?
    Private _UsrAlt_ContMat As String
    Private _DtAlt_ContMat As DateTime?
    Private _UsrCad_ContMat As String
    Private _CodResp_ContMat As Integer?
    ''' <summary>
    ''' _Emp_ContMat, _TipoOrigem_ContMat and _Entregue_ContMat are not nullable, so after New()
    ''' they read 0, 0 and False.
    ''' </summary>
    Private _Emp_ContMat As Short
    ''' <summary>
    ''' This field sits between the non-nullable _Emp_ContMat and _TipoOrigem_ContMat but is itself
    ''' nullable. So after New(), Anexos_ContMat throws on read while its neighbours read 0.
    ''' </summary>
    Private _Anexos_ContMat As Byte?
    ''' <summary>
    ''' Byte holds 0..255, and converting 300 into it throws OverflowException.
    ''' </summary>
    Private _TipoOrigem_ContMat As Byte
    Private _Origem_ContMat As String
    Private _Entregue_ContMat As Boolean

    #Region "Constructors"
    ''' <summary>
    ''' Seven fields stay Nothing after this constructor: CodFornecedor, Aprovado, DtRegistro,
    ''' DtCad, DtAlt, CodResp and Anexos. Each of their getters throws until its setter has run.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Every nullable field receives a value here, so DtAlt_ContMat must be passed even for a
    ''' record that was never altered. All values go through the Overridable setters.
    ''' </summary>
    Public Sub New(ByVal Num_ContMat As Integer, ByVal ResRec_ContMat As String, ByVal Cod_ContMat As String, ByVal Obra_ContMat As String, ByVal CodFornecedor_ContMat As Integer, ByVal Aprovado_ContMat As Byte, ByVal NotaFiscal_ContMat As String, ByVal DtRegistro_ContMat As DateTime, ByVal IdenTLocal_ContMat As String, ByVal DtCad_ContMat As DateTime, ByVal UsrAlt_ContMat As String, ByVal DtAlt_ContMat As DateTime, ByVal UsrCad_ContMat As String, ByVal CodResp_ContMat As Integer, ByVal Emp_ContMat As Short, ByVal Anexos_ContMat As Byte, ByVal TipoOrigem_ContMat As Byte, ByVal Origem_ContMat As String, ByVal Entregue_ContMat As Boolean)
        ' Assignments go through the properties in parameter order. An overriding setter that
        ' reads a property assigned later would throw. For example, reading DtCad_ContMat from the
        ' Num_ContMat setter fails, because that field is still Nothing at that point.
        Me.Num_ContMat = Num_ContMat
        Me.ResRec_ContMat = ResRec_ContMat
        Me.Cod_ContMat = Cod_ContMat
        Me.Obra_ContMat = Obra_ContMat
        ' The Integer argument widens into Integer? here, which is what makes
        ' CodFornecedor_ContMat readable from then on.
        Me.CodFornecedor_ContMat = CodFornecedor_ContMat
        Me.Aprovado_ContMat = Aprovado_ContMat
        Me.NotaFiscal_ContMat = NotaFiscal_ContMat
        Me.DtRegistro_ContMat = DtRegistro_ContMat
        Me.IdenTLocal_ContMat = IdenTLocal_ContMat
        Me.DtCad_ContMat = DtCad_ContMat
        Me.UsrAlt_ContMat = UsrAlt_ContMat
        Me.DtAlt_ContMat = DtAlt_ContMat
        Me.UsrCad_ContMat = UsrCad_ContMat
        Me.CodResp_ContMat = CodResp_ContMat
        Me.Emp_ContMat = Emp_ContMat
        Me.Anexos_ContMat = Anexos_ContMat
        Me.TipoOrigem_ContMat = TipoOrigem_ContMat
        Me.Origem_ContMat = Origem_ContMat
        Me.Entregue_ContMat = Entregue_ContMat
    End Sub
    #End Region

    ''' <summary>
    ''' Each property below passes straight through to its field with no validation; the only limits
    ''' are the declared types.
    ''' </summary>
    Public Overridable Property Num_ContMat() As Integer
        Get
            Return _Num_ContMat
        End Get
        Set(ByVal value As Integer)
            _Num_ContMat = value
        End Set
    End Property

    Public Overridable Property ResRec_ContMat() As String
        Get
            Return _ResRec_ContMat
        End Get
        Set(ByVal value As String)
            _ResRec_ContMat = value
        End Set
    End Property

    Public Overridable Property Cod_ContMat() As String
        Get
            Return _Cod_ContMat
        End Get
        Set(ByVal value As String)
            _Cod_ContMat = value
        End Set
    End Property

    Public Overridable Property Obra_ContMat() As String
        Get
            Return _Obra_ContMat
        End Get
        Set(ByVal value As String)
            _Obra_ContMat = value
        End Set
    End Property

    ''' <summary>
    ''' The getter reads .Value on the Integer? field. Because the setter takes a plain Integer, the
    ''' field can be set but never cleared back to Nothing through this property.
    ''' </summary>
    Public Overridable Property CodFornecedor_ContMat() As Integer
        Get
            Return _CodFornecedor_ContMat.Value
        End Get
        Set(ByVal value As Integer)
            _CodFornecedor_ContMat = value
        End Set
    End Property

    ''' <summary>
    ''' A stored 0 reads back as 0; only a field that was never assigned throws.
    ''' </summary>
    Public Overridable Property Aprovado_ContMat() As Byte
        Get
            Return _Aprovado_ContMat.Value
        End Get
        Set(ByVal value As Byte)
            _Aprovado_ContMat = value
        End Set
    End Property

    Public Overridable Property NotaFiscal_ContMat() As String
        Get
            Return _NotaFiscal_ContMat
        End Get
        Set(ByVal value As String)
            _NotaFiscal_ContMat = value
        End Set
    End Property

    Public Overridable Property DtRegistro_ContMat() As DateTime
        Get
            ' Throws InvalidOperationException while the date is Nothing. Whether it is set
            ' depends on which constructor built the object.
            Return _DtRegistro_ContMat.Value
        End Get
        Set(ByVal value As DateTime)
            _DtRegistro_ContMat = value
        End Set
    End Property

    Public Overridable Property IdenTLocal_ContMat() As String
        Get
            Return _IdenTLocal_ContMat
        End Get
        Set(ByVal value As String)
            _IdenTLocal_ContMat = value
        End Set
    End Property

    Public Overridable Property DtCad_ContMat() As DateTime
        Get
            Return _DtCad_ContMat.Value
        End Get
        Set(ByVal value As DateTime)
            _DtCad_ContMat = value
        End Set
    End Property

    Public Overridable Property UsrAlt_ContMat() As String
        Get
            Return _UsrAlt_ContMat
        End Get
        Set(ByVal value As String)
            _UsrAlt_ContMat = value
        End Set
    End Property

    Public Overridable Property DtAlt_ContMat() As DateTime
        Get
            ' Same rule: this throws until DtAlt_ContMat has been assigned at least once.
            Return _DtAlt_ContMat.Value
        End Get
        Set(ByVal value As DateTime)
            _DtAlt_ContMat = value
        End Set
    End Property

    Public Overridable Property UsrCad_ContMat() As String
        Get
            Return _UsrCad_ContMat
        End Get
        Set(ByVal value As String)
            _UsrCad_ContMat = value
        End Set
    End Property

    Public Overridable Property CodResp_ContMat() As Integer
        Get
            Return _CodResp_ContMat.Value
        End Get
        Set(ByVal value As Integer)
            _CodResp_ContMat = value
        End Set
    End Property

    ''' <summary>
    ''' The field is not nullable, so 0 comes back both when it is unset and when it was explicitly
    ''' set to 0. Callers cannot tell the two apart.
    ''' </summary>
    Public Overridable Property Emp_ContMat() As Short
        Get
            Return _Emp_ContMat
        End Get
        Set(ByVal value As Short)
            _Emp_ContMat = value
        End Set
    End Property

    Public Overridable Property Anexos_ContMat() As Byte
        Get
            Return _Anexos_ContMat.Value
        End Get
        Set(ByVal value As Byte)
            _Anexos_ContMat = value
        End Set
    End Property

    ''' <summary>
    ''' The setter takes a Byte, so a value outside 0..255 fails while it is being converted at the
    ''' call site, never inside this property.
    ''' </summary>
    Public Overridable Property TipoOrigem_ContMat() As Byte
        Get
            Return _TipoOrigem_ContMat
        End Get
        Set(ByVal value As Byte)
            _TipoOrigem_ContMat = value
        End Set
    End Property

    Public Overridable Property Origem_ContMat() As String
        Get
            Return _Origem_ContMat
        End Get
        Set(ByVal value As String)
            _Origem_ContMat = value
        End Set
    End Property

    Public Overridable Property Entregue_ContMat() As Boolean
        Get
            Return _Entregue_ContMat
        End Get
        Set(ByVal value As Boolean)
            _Entregue_ContMat = value
        End Set
    End Property

    ''' <summary>
    ''' This returns the same object whatever the record's values are and whichever constructor ran,
    ''' because the record's fields play no part in it.
    ''' </summary>
    Public Function ColumnNames() As _RegistroControleMaterial.RegistroControleMaterialColumnNames
        ' Cached per object: created on the first call, then returned unchanged.
        Static colNames As _RegistroControleMaterial.RegistroControleMaterialColumnNames
        ' colNames is never set back to Nothing, so once the first call has returned, later calls
        ' skip this branch.
        If colNames Is Nothing Then
            colNames = New _RegistroControleMaterial.RegistroControleMaterialColumnNames()
        End If
        Return colNames
    End Function


End Class
