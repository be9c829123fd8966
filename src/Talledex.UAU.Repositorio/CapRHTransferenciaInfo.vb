' Carries seventeen values for one CapRHTransferencia record, each kept in a Protected backing
' field behind an Overridable property. The values are set one property at a time after the
' parameterless constructor, or all together through the full constructor, which routes every
' assignment through the properties. Four fields are Nullable and start empty: TipoAdmOrigem,
' TipoAdmDestino, DataTermino and MotivoDeslig. Their getters work only after a value has been
' stored, while the rest fall back to type defaults. ColumnNames hands out one lazily created
' names object per instance, separate from the values.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SqlClient.SqlHelper
Imports Talledex.UAU.DAL.SqlClient.SqlHelperParameterCache

#Region "Info class for table CapRHTransferencia"

''' <summary>
''' AutoDual has COM generate a dual class interface from the public members, so COM clients can
''' bind to these properties early or late. That interface follows the member layout, so adding,
''' removing or reordering public members changes what those clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CapRHTransferenciaInfo
    Inherits Talledex.UAU.DAL.Info

    ' Constructors...
    Public Sub New()
        ' Leaves every field at its type default: numbers 0, strings Nothing, Boolean False and
        ' the plain DateTime fields DateTime.MinValue. The four Nullable fields are left with no
        ' value.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Each parameter has the same name as a property, so the Me. qualifier is what makes each line
    ''' target the property; without it the parameter would be assigned to itself. Going through the
    ''' properties also runs any derived override, and it leaves all four Nullable fields holding a
    ''' value.
    ''' </summary>
    Public Sub New(ByVal NumCapRH_CapRhTra As int32, ByVal NumSeq_CapRhTra As int32, ByVal EmpOrigem_CapRhTra As int16, ByVal ObraOrigem_CapRhTra As string, ByVal EmpDestino_CapRhTra As int16, ByVal ObraDestino_CapRhTra As string, ByVal DataInicio_CapRhTra As DateTime, ByVal TipoAdmOrigem_CapRhTra As byte, ByVal TipoAdmDestino_CapRhTra As byte, ByVal DataTermino_CapRhTra As DateTime, ByVal Observacao_CapRhTra As string, ByVal UsrAlt_CapRhTra As string, ByVal DataAlt_CapRhTra As DateTime, ByVal MatriculaOrigem_CapRhTra As string, ByVal ESocial_CapRhTra As boolean, ByVal MotivoDeslig_CapRhTra As int32, ByVal TipoTrans_CapRhTra As byte)
        Me.NumCapRH_CapRhTra = NumCapRH_CapRhTra
        Me.NumSeq_CapRhTra = NumSeq_CapRhTra
        Me.EmpOrigem_CapRhTra = EmpOrigem_CapRhTra
        Me.ObraOrigem_CapRhTra = ObraOrigem_CapRhTra
        Me.EmpDestino_CapRhTra = EmpDestino_CapRhTra
        Me.ObraDestino_CapRhTra = ObraDestino_CapRhTra
        Me.DataInicio_CapRhTra = DataInicio_CapRhTra
        Me.TipoAdmOrigem_CapRhTra = TipoAdmOrigem_CapRhTra
        Me.TipoAdmDestino_CapRhTra = TipoAdmDestino_CapRhTra
        Me.DataTermino_CapRhTra = DataTermino_CapRhTra
        Me.Observacao_CapRhTra = Observacao_CapRhTra
        Me.UsrAlt_CapRhTra = UsrAlt_CapRhTra
        Me.DataAlt_CapRhTra = DataAlt_CapRhTra
        Me.MatriculaOrigem_CapRhTra = MatriculaOrigem_CapRhTra
        Me.ESocial_CapRhTra = ESocial_CapRhTra
        Me.MotivoDeslig_CapRhTra = MotivoDeslig_CapRhTra
        Me.TipoTrans_CapRhTra = TipoTrans_CapRhTra
    End Sub

    ' Public Properties...
    Public Overridable Property NumCapRH_CapRhTra As int32
        Get
            Return _NumCapRH_CapRhTra
        End Get
        Set(ByVal value As int32)
            _NumCapRH_CapRhTra = value
        End Set
    End Property
    ''' <summary>
    ''' Protected, like every backing field in this class, so a derived class can read or write it
    ''' directly and bypass an overridden property.
    ''' </summary>
    Protected _NumCapRH_CapRhTra As int32

    Public Overridable Property NumSeq_CapRhTra As int32
        Get
            Return _NumSeq_CapRhTra
        End Get
        Set(ByVal value As int32)
            _NumSeq_CapRhTra = value
        End Set
    End Property
    Protected _NumSeq_CapRhTra As int32

    Public Overridable Property EmpOrigem_CapRhTra As int16
        Get
            Return _EmpOrigem_CapRhTra
        End Get
        Set(ByVal value As int16)
            _EmpOrigem_CapRhTra = value
        End Set
    End Property
    Protected _EmpOrigem_CapRhTra As int16

    Public Overridable Property ObraOrigem_CapRhTra As string
        Get
            Return _ObraOrigem_CapRhTra
        End Get
        Set(ByVal value As string)
            _ObraOrigem_CapRhTra = value
        End Set
    End Property
    Protected _ObraOrigem_CapRhTra As string

    Public Overridable Property EmpDestino_CapRhTra As int16
        Get
            Return _EmpDestino_CapRhTra
        End Get
        Set(ByVal value As int16)
            _EmpDestino_CapRhTra = value
        End Set
    End Property
    Protected _EmpDestino_CapRhTra As int16

    Public Overridable Property ObraDestino_CapRhTra As string
        Get
            Return _ObraDestino_CapRhTra
        End Get
        Set(ByVal value As string)
            _ObraDestino_CapRhTra = value
        End Set
    End Property
    Protected _ObraDestino_CapRhTra As string

    Public Overridable Property DataInicio_CapRhTra As DateTime
        Get
            Return _DataInicio_CapRhTra
        End Get
        Set(ByVal value As DateTime)
            _DataInicio_CapRhTra = value
        End Set
    End Property
    ''' <summary>
    ''' Plain DateTime, unlike DataTermino_CapRhTra, so an unset value reads as DateTime.MinValue
    ''' instead of throwing.
    ''' </summary>
    Protected _DataInicio_CapRhTra As DateTime

    Public Overridable Property TipoAdmOrigem_CapRhTra As byte
        Get
            ' Value throws InvalidOperationException while the field is empty, as it is after the
            ' parameterless constructor, so this property must be set before it is read.
            Return _TipoAdmOrigem_CapRhTra.Value
        End Get
        Set(ByVal value As byte)
            ' Wrapping always yields a present value; for example, 3 becomes a Nullable with
            ' HasValue True and Value 3. This setter has no way to return the field to empty.
            _TipoAdmOrigem_CapRhTra = CType(value,Nullable(Of byte))
        End Set
    End Property
    ''' <summary>
    ''' Because the field is Protected, a derived class can check HasValue, which the byte-typed
    ''' property cannot report.
    ''' </summary>
    Protected _TipoAdmOrigem_CapRhTra As Nullable(Of byte)

    Public Overridable Property TipoAdmDestino_CapRhTra As byte
        Get
            Return _TipoAdmDestino_CapRhTra.Value
        End Get
        Set(ByVal value As byte)
            _TipoAdmDestino_CapRhTra = CType(value,Nullable(Of byte))
        End Set
    End Property
    Protected _TipoAdmDestino_CapRhTra As Nullable(Of byte)

    Public Overridable Property DataTermino_CapRhTra As DateTime
        Get
            Return _DataTermino_CapRhTra.Value
        End Get
        Set(ByVal value As DateTime)
            _DataTermino_CapRhTra = CType(value,Nullable(Of DateTime))
        End Set
    End Property
    Protected _DataTermino_CapRhTra As Nullable(Of DateTime)

    Public Overridable Property Observacao_CapRhTra As string
        Get
            Return _Observacao_CapRhTra
        End Get
        Set(ByVal value As string)
            _Observacao_CapRhTra = value
        End Set
    End Property
    Protected _Observacao_CapRhTra As string

    Public Overridable Property UsrAlt_CapRhTra As string
        Get
            Return _UsrAlt_CapRhTra
        End Get
        Set(ByVal value As string)
            _UsrAlt_CapRhTra = value
        End Set
    End Property
    Protected _UsrAlt_CapRhTra As string

    Public Overridable Property DataAlt_CapRhTra As DateTime
        Get
            Return _DataAlt_CapRhTra
        End Get
        Set(ByVal value As DateTime)
            _DataAlt_CapRhTra = value
        End Set
    End Property
    Protected _DataAlt_CapRhTra As DateTime

    Public Overridable Property MatriculaOrigem_CapRhTra As string
        Get
            Return _MatriculaOrigem_CapRhTra
        End Get
        Set(ByVal value As string)
            _MatriculaOrigem_CapRhTra = value
        End Set
    End Property
    Protected _MatriculaOrigem_CapRhTra As string

    Public Overridable Property ESocial_CapRhTra As boolean
        Get
            Return _ESocial_CapRhTra
        End Get
        Set(ByVal value As boolean)
            _ESocial_CapRhTra = value
        End Set
    End Property
    Protected _ESocial_CapRhTra As boolean

    Public Overridable Property MotivoDeslig_CapRhTra As int32
        Get
            ' This is the only Int32 property here that throws InvalidOperationException when read
            ' before being set; NumCapRH_CapRhTra and NumSeq_CapRhTra simply read 0.
            Return _MotivoDeslig_CapRhTra.Value
        End Get
        Set(ByVal value As int32)
            _MotivoDeslig_CapRhTra = CType(value,Nullable(Of Int32))
        End Set
    End Property
    Protected _MotivoDeslig_CapRhTra As Nullable(Of Int32)

    Public Overridable Property TipoTrans_CapRhTra As byte
        Get
            Return _TipoTrans_CapRhTra
        End Get
        Set(ByVal value As byte)
            _TipoTrans_CapRhTra = value
        End Set
    End Property
    ''' <summary>
    ''' Plain byte, not Nullable like the TipoAdm fields, so an unset value reads 0.
    ''' </summary>
    Protected _TipoTrans_CapRhTra As byte


    ' Public methods...
Public Overloads Function ColumnNames() As _CapRHTransferencia.CapRHTransferenciaColumnNames
' The first call creates the names object and caches it in _ColumnNames, so every later call on
' the same instance returns that same object; each Info instance builds its own.
If _ColumnNames Is Nothing Then
	_ColumnNames = New _CapRHTransferencia.CapRHTransferenciaColumnNames()
End If
Return _ColumnNames
End Function

    ' Private variables...
    Private _ColumnNames As _CapRHTransferencia.CapRHTransferenciaColumnNames
End Class ' End of CapRHTransferenciaInfo

#End Region
