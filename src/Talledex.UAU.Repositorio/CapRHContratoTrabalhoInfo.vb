' Holds one contract record as a mutable object that a caller fills either property by property or
' all at once through the full constructor. The AutoDual attribute exposes the class to COM. Most
' value-type columns are stored as Nullable fields, so an instance built with the empty
' constructor can tell a column that was never assigned from one set to zero. Each property still
' presents the plain underlying type. The nullable-backed properties must therefore be assigned
' before they are read. ColumnNames hands out a column-names object from the DAL namespace, built
' lazily and then kept for the life of the instance.
Imports System
Imports Talledex.UAU.DAL


''' <summary>
''' AutoDual makes COM generate a dual interface from the public members of the class. Adding,
''' removing or reordering public members therefore changes the interface that COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CapRHContratoTrabalhoInfo
    Inherits Info

    ''' <summary>
    ''' This field and _MatriculaTSVE_CapRhCT are the only value-type fields not wrapped in
    ''' Nullable. After the empty constructor they read as 0 and False, while every other value-type
    ''' field starts with HasValue False.
    ''' </summary>
    Protected _NumCapRH_CapRhCT As Int32
    ''' <summary>
    ''' The Nullable field stays without a value until the property setter runs. The getter reads
    ''' .Value, so reading TpAdmissao_CapRhCT before any assignment throws InvalidOperationException
    ''' instead of returning 0. Every Nullable field in this class follows the same pattern.
    ''' </summary>
    Protected _TpAdmissao_CapRhCT As System.Nullable(Of Byte)
    Protected _IndAdmissao_CapRhCT As System.Nullable(Of Byte)
    Protected _NatAtividade_CapRhCT As System.Nullable(Of Byte)
    Protected _DtTerminoContrato_CapRhCT As System.Nullable(Of System.DateTime)
    Protected _TrabTemporario_CapRhCT As System.Nullable(Of Boolean)
    Protected _MotivoContratacao_CapRhCT As System.Nullable(Of Int32)
    ''' <summary>
    ''' String fields need no Nullable wrapper: they start as Nothing and the properties return them
    ''' unchanged, so Nothing and an empty string stay distinct.
    ''' </summary>
    Protected _CpfSubstituido_CapRhCT As String
    Protected _UsrAlt_CapRhCT As String
    Protected _DataAlt_CapRhCT As System.Nullable(Of System.DateTime)
    Protected _TipoRegPrev_CapRhCT As System.Nullable(Of Byte)
    Protected _TipoRegTrab_CapRhCT As System.Nullable(Of Byte)
    Protected _CotaDeficiencia_CapRhCT As System.Nullable(Of Boolean)
    Protected _JustificativaContratacao_CapRhCT As String
    Protected _DescSalarioVariavel_CapRhCT As String
    Protected _EmpEduc_CapRhCT As System.Nullable(Of Int16)
    Protected _NumEntEduc_CapRhCT As System.Nullable(Of Int32)
    Protected _MtvDesligTSV_CapRhCT As String
    Protected _ClauAsseg_CapRhCT As System.Nullable(Of Byte)
    Protected _TmpParc_CapRhCT As System.Nullable(Of Byte)
    Protected _JustificativaProrrogacao_CapRhCT As String
    Protected _ObjetoDeterminante_CapRhCT As String
    Protected _NrProcTrab_CapRhCT As String
    ''' <summary>
    ''' This is a plain Boolean, unlike the other flag fields. An instance from the empty
    ''' constructor therefore reads False here instead of throwing.
    ''' </summary>
    Protected _MatriculaTSVE_CapRhCT As Boolean
    Protected _CodPesEntQualificadora_CapRhCT As System.Nullable(Of Int32)
    Protected _CodPesEstAtivPratica_CapRhCT As System.Nullable(Of Int32)

    ''' <summary>
    ''' Leaves every Nullable field without a value and every String as Nothing. Use this form when
    ''' the record will be filled property by property, and assign each nullable-backed property
    ''' before reading it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Every column is taken as a plain value type, so this overload cannot express "no value".
    ''' Each Nullable field ends with HasValue True: for example, a DtTerminoContrato_CapRhCT of
    ''' DateTime.MinValue is stored as a real value, not as empty.
    ''' </summary>
    Public Sub New(ByVal NumCapRH_CapRhCT As Int32, ByVal TpAdmissao_CapRhCT As Byte, ByVal IndAdmissao_CapRhCT As Byte, ByVal NatAtividade_CapRhCT As Byte, ByVal DtTerminoContrato_CapRhCT As System.DateTime, ByVal TrabTemporario_CapRhCT As Boolean, ByVal MotivoContratacao_CapRhCT As Int32, ByVal CpfSubstituido_CapRhCT As String, ByVal UsrAlt_CapRhCT As String, ByVal DataAlt_CapRhCT As System.DateTime, ByVal TipoRegPrev_CapRhCT As Byte, ByVal TipoRegTrab_CapRhCT As Byte, ByVal CotaDeficiencia_CapRhCT As Boolean, ByVal JustificativaContratacao_CapRhCT As String, ByVal DescSalarioVariavel_CapRhCT As String, ByVal EmpEduc_CapRhCT As Int16, ByVal NumEntEduc_CapRhCT As Int32, ByVal MtvDesligTSV_CapRhCT As String, ByVal ClauAsseg_CapRhCT As Byte, ByVal TmpParc_CapRhCT As Byte, ByVal JustificativaProrrogacao_CapRhCT As String, ByVal ObjetoDeterminante_CapRhCT As String, ByVal NrProcTrab_CapRhCT As String, ByVal MatriculaTSVE_CapRhCT As Boolean, ByVal CodPesEntQualificadora_CapRhCT As Int32, ByVal CodPesEstAtivPratica_CapRhCT As Int32)
        MyBase.New()
        ' The assignments go through the Overridable properties rather than the fields. A subclass
        ' that overrides a setter therefore has its override run here, during base construction,
        ' before its own constructor body.
        Me.NumCapRH_CapRhCT = NumCapRH_CapRhCT
        Me.TpAdmissao_CapRhCT = TpAdmissao_CapRhCT
        Me.IndAdmissao_CapRhCT = IndAdmissao_CapRhCT
        Me.NatAtividade_CapRhCT = NatAtividade_CapRhCT
        Me.DtTerminoContrato_CapRhCT = DtTerminoContrato_CapRhCT
        Me.TrabTemporario_CapRhCT = TrabTemporario_CapRhCT
        Me.MotivoContratacao_CapRhCT = MotivoContratacao_CapRhCT
        Me.CpfSubstituido_CapRhCT = CpfSubstituido_CapRhCT
        Me.UsrAlt_CapRhCT = UsrAlt_CapRhCT
        Me.DataAlt_CapRhCT = DataAlt_CapRhCT
        Me.TipoRegPrev_CapRhCT = TipoRegPrev_CapRhCT
        Me.TipoRegTrab_CapRhCT = TipoRegTrab_CapRhCT
        Me.CotaDeficiencia_CapRhCT = CotaDeficiencia_CapRhCT
        Me.JustificativaContratacao_CapRhCT = JustificativaContratacao_CapRhCT
        Me.DescSalarioVariavel_CapRhCT = DescSalarioVariavel_CapRhCT
        Me.EmpEduc_CapRhCT = EmpEduc_CapRhCT
        Me.NumEntEduc_CapRhCT = NumEntEduc_CapRhCT
        Me.MtvDesligTSV_CapRhCT = MtvDesligTSV_CapRhCT
        Me.ClauAsseg_CapRhCT = ClauAsseg_CapRhCT
        Me.TmpParc_CapRhCT = TmpParc_CapRhCT
        Me.JustificativaProrrogacao_CapRhCT = JustificativaProrrogacao_CapRhCT
        Me.ObjetoDeterminante_CapRhCT = ObjetoDeterminante_CapRhCT
        Me.NrProcTrab_CapRhCT = NrProcTrab_CapRhCT
        Me.MatriculaTSVE_CapRhCT = MatriculaTSVE_CapRhCT
        Me.CodPesEntQualificadora_CapRhCT = CodPesEntQualificadora_CapRhCT
        Me.CodPesEstAtivPratica_CapRhCT = CodPesEstAtivPratica_CapRhCT
    End Sub

    Public Overridable Property NumCapRH_CapRhCT() As Int32
        Get
            Return _NumCapRH_CapRhCT
        End Get
        Set(ByVal value As Int32)
            _NumCapRH_CapRhCT = value
        End Set
    End Property

    Public Overridable Property TpAdmissao_CapRhCT() As Byte
        Get
            ' Reads .Value without checking HasValue. If neither the full constructor nor the
            ' setter has run, this throws InvalidOperationException.
            Return _TpAdmissao_CapRhCT.Value
        End Get
        Set(ByVal value As Byte)
            ' The Byte converts implicitly to Nullable(Of Byte) with HasValue True. Assigning
            ' Nothing from VB passes 0, so the field can never be returned to the empty state
            ' through this property.
            _TpAdmissao_CapRhCT = value
        End Set
    End Property

    Public Overridable Property IndAdmissao_CapRhCT() As Byte
        Get
            Return _IndAdmissao_CapRhCT.Value
        End Get
        Set(ByVal value As Byte)
            _IndAdmissao_CapRhCT = value
        End Set
    End Property

    Public Overridable Property NatAtividade_CapRhCT() As Byte
        Get
            Return _NatAtividade_CapRhCT.Value
        End Get
        Set(ByVal value As Byte)
            _NatAtividade_CapRhCT = value
        End Set
    End Property

    Public Overridable Property DtTerminoContrato_CapRhCT() As System.DateTime
        Get
            ' Returns exactly the DateTime that was assigned. A field that was never assigned
            ' throws here rather than yielding DateTime.MinValue.
            Return _DtTerminoContrato_CapRhCT.Value
        End Get
        Set(ByVal value As System.DateTime)
            _DtTerminoContrato_CapRhCT = value
        End Set
    End Property

    Public Overridable Property TrabTemporario_CapRhCT() As Boolean
        Get
            ' A never-assigned flag throws on read instead of reading False, unlike
            ' MatriculaTSVE_CapRhCT.
            Return _TrabTemporario_CapRhCT.Value
        End Get
        Set(ByVal value As Boolean)
            _TrabTemporario_CapRhCT = value
        End Set
    End Property

    Public Overridable Property MotivoContratacao_CapRhCT() As Int32
        Get
            Return _MotivoContratacao_CapRhCT.Value
        End Get
        Set(ByVal value As Int32)
            _MotivoContratacao_CapRhCT = value
        End Set
    End Property

    Public Overridable Property CpfSubstituido_CapRhCT() As String
        Get
            Return _CpfSubstituido_CapRhCT
        End Get
        Set(ByVal value As String)
            _CpfSubstituido_CapRhCT = value
        End Set
    End Property

    Public Overridable Property UsrAlt_CapRhCT() As String
        Get
            Return _UsrAlt_CapRhCT
        End Get
        Set(ByVal value As String)
            _UsrAlt_CapRhCT = value
        End Set
    End Property

    Public Overridable Property DataAlt_CapRhCT() As System.DateTime
        Get
            ' Same unguarded read: an instance built with New() and never given a DataAlt_CapRhCT
            ' throws here.
            Return _DataAlt_CapRhCT.Value
        End Get
        Set(ByVal value As System.DateTime)
            _DataAlt_CapRhCT = value
        End Set
    End Property

    Public Overridable Property TipoRegPrev_CapRhCT() As Byte
        Get
            Return _TipoRegPrev_CapRhCT.Value
        End Get
        Set(ByVal value As Byte)
            _TipoRegPrev_CapRhCT = value
        End Set
    End Property

    Public Overridable Property TipoRegTrab_CapRhCT() As Byte
        Get
            Return _TipoRegTrab_CapRhCT.Value
        End Get
        Set(ByVal value As Byte)
            _TipoRegTrab_CapRhCT = value
        End Set
    End Property

    Public Overridable Property CotaDeficiencia_CapRhCT() As Boolean
        Get
            Return _CotaDeficiencia_CapRhCT.Value
        End Get
        Set(ByVal value As Boolean)
            _CotaDeficiencia_CapRhCT = value
        End Set
    End Property

    Public Overridable Property JustificativaContratacao_CapRhCT() As String
        Get
            Return _JustificativaContratacao_CapRhCT
        End Get
        Set(ByVal value As String)
            _JustificativaContratacao_CapRhCT = value
        End Set
    End Property

    Public Overridable Property DescSalarioVariavel_CapRhCT() As String
        Get
            Return _DescSalarioVariavel_CapRhCT
        End Get
        Set(ByVal value As String)
            _DescSalarioVariavel_CapRhCT = value
        End Set
    End Property

    Public Overridable Property EmpEduc_CapRhCT() As Int16
        Get
            ' For example, after EmpEduc_CapRhCT = 3 this returns 3; before any assignment it
            ' throws InvalidOperationException.
            Return _EmpEduc_CapRhCT.Value
        End Get
        Set(ByVal value As Int16)
            _EmpEduc_CapRhCT = value
        End Set
    End Property

    Public Overridable Property NumEntEduc_CapRhCT() As Int32
        Get
            Return _NumEntEduc_CapRhCT.Value
        End Get
        Set(ByVal value As Int32)
            _NumEntEduc_CapRhCT = value
        End Set
    End Property

    Public Overridable Property MtvDesligTSV_CapRhCT() As String
        Get
            Return _MtvDesligTSV_CapRhCT
        End Get
        Set(ByVal value As String)
            _MtvDesligTSV_CapRhCT = value
        End Set
    End Property

    Public Overridable Property ClauAsseg_CapRhCT() As Byte
        Get
            Return _ClauAsseg_CapRhCT.Value
        End Get
        Set(ByVal value As Byte)
            _ClauAsseg_CapRhCT = value
        End Set
    End Property

    Public Overridable Property TmpParc_CapRhCT() As Byte
        Get
            Return _TmpParc_CapRhCT.Value
        End Get
        Set(ByVal value As Byte)
            _TmpParc_CapRhCT = value
        End Set
    End Property

    Public Overridable Property JustificativaProrrogacao_CapRhCT() As String
        Get
            Return _JustificativaProrrogacao_CapRhCT
        End Get
        Set(ByVal value As String)
            _JustificativaProrrogacao_CapRhCT = value
        End Set
    End Property

    Public Overridable Property ObjetoDeterminante_CapRhCT() As String
        Get
            Return _ObjetoDeterminante_CapRhCT
        End Get
        Set(ByVal value As String)
            _ObjetoDeterminante_CapRhCT = value
        End Set
    End Property

    Public Overridable Property NrProcTrab_CapRhCT() As String
        Get
            Return _NrProcTrab_CapRhCT
        End Get
        Set(ByVal value As String)
            _NrProcTrab_CapRhCT = value
        End Set
    End Property

    Public Overridable Property MatriculaTSVE_CapRhCT() As Boolean
        Get
            ' Backed by a plain Boolean, so this getter cannot throw and reads False until set.
            Return _MatriculaTSVE_CapRhCT
        End Get
        Set(ByVal value As Boolean)
            _MatriculaTSVE_CapRhCT = value
        End Set
    End Property

    Public Overridable Property CodPesEntQualificadora_CapRhCT() As Int32
        Get
            ' Throws if never assigned. The full constructor always supplies a value, so after
            ' that constructor this reads the passed number, including 0.
            Return _CodPesEntQualificadora_CapRhCT.Value
        End Get
        Set(ByVal value As Int32)
            _CodPesEntQualificadora_CapRhCT = value
        End Set
    End Property

    Public Overridable Property CodPesEstAtivPratica_CapRhCT() As Int32
        Get
            Return _CodPesEstAtivPratica_CapRhCT.Value
        End Get
        Set(ByVal value As Int32)
            _CodPesEstAtivPratica_CapRhCT = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the same column-names object on every call for this instance; the DAL type is
    ''' constructed only on the first call.
    ''' </summary>
    Public Function ColumnNames() As _CapRHContratoTrabalho.CapRHContratoTrabalhoColumnNames
        ' In VB, a Static local inside an instance method is kept separately for each instance.
        ' Each object therefore builds its own column-names object once and keeps it for its
        ' lifetime.
        Static oColumnNames As _CapRHContratoTrabalho.CapRHContratoTrabalhoColumnNames
        ' The Is Nothing test succeeds only on the first call for this instance; later calls go
        ' straight to the return.
        If oColumnNames Is Nothing Then
            oColumnNames = New _CapRHContratoTrabalho.CapRHContratoTrabalhoColumnNames()
        End If
        Return oColumnNames
    End Function

End Class
