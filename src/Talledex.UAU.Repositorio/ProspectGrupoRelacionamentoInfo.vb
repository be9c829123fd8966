' Carries the values of one record of the _pgr fields, set one property at a time or all at once
' through the full constructor. The key integers, DataCad_pgr and the strings use plain backing
' fields. DataFim_pgr and Empresa_pgr use Nullable fields whose getters throw until a value is
' assigned. ColumnNames returns a DAL column-name mapping object created on first call and reused
' by the same instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProspectGrupoRelacionamentoInfo
    Inherits Info

    Public Sub New()
    End Sub

#Region " Construtor "

#Region " Construtor " 
    ''' <summary>
    ''' Assigns every field through its Overridable property; DataFim_pgr and Empresa_pgr receive a
    ''' value even when DateTime.MinValue or 0 is passed, so after this constructor their getters
    ''' never throw.
    ''' </summary>
    Sub New( _
    ByVal NumProsp_pgr As System.Int32, _
    ByVal NumGrlc_pgr As System.Int32, _
    ByVal Num_pgr As System.Int32, _
    ByVal DataCad_pgr As System.DateTime, _
    ByVal DataFim_pgr As System.DateTime, _
    ByVal UsrCad_pgr As System.String, _
    ByVal Empresa_pgr As System.Int16, _
    ByVal Obra_pgr As System.String)
        Me.NumProsp_pgr = NumProsp_pgr
        Me.NumGrlc_pgr = NumGrlc_pgr
        Me.Num_pgr = Num_pgr
        Me.DataCad_pgr = DataCad_pgr
        Me.DataFim_pgr = DataFim_pgr
        Me.UsrCad_pgr = UsrCad_pgr
        Me.Empresa_pgr = Empresa_pgr
        Me.Obra_pgr = Obra_pgr
    End Sub
#End Region

#End Region

#Region " Propriedades "

    Private _NumProsp_pgr As System.Int32
#Region " Codigo Prospect "
    Public Overridable Property NumProsp_pgr() As System.Int32
        Get
            Return _NumProsp_pgr
        End Get
        Set(ByVal Value As System.Int32)
            _NumProsp_pgr = Value
        End Set
    End Property
#End Region

    Private _NumGrlc_pgr As System.Int32
#Region " Cod. Grupo Relacionamento "
    Public Overridable Property NumGrlc_pgr() As System.Int32
        Get
            Return _NumGrlc_pgr
        End Get
        Set(ByVal Value As System.Int32)
            _NumGrlc_pgr = Value
        End Set
    End Property
#End Region

    Private _Num_pgr As System.Int32
#Region " Código de Chave como Cliente "
    Public Overridable Property Num_pgr() As System.Int32
        Get
            Return _Num_pgr
        End Get
        Set(ByVal Value As System.Int32)
            _Num_pgr = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' A plain DateTime, so an unset value reads as DateTime.MinValue rather than throwing.
    ''' </summary>
    Private _DataCad_pgr As System.DateTime
#Region " Data de Inclusão "
    Public Overridable Property DataCad_pgr() As System.DateTime
        Get
            Return _DataCad_pgr
        End Get
        Set(ByVal Value As System.DateTime)
            _DataCad_pgr = Value
        End Set
    End Property
#End Region

    Private _DataFim_pgr As System.Nullable(Of System.DateTime)
#Region " Data de Desativação "
    Public Overridable Property DataFim_pgr() As System.DateTime
        Get
            ' Throws InvalidOperationException when no end date was ever assigned, which is the
            ' state after the empty constructor.
            Return _DataFim_pgr.Value
        End Get
        Set(ByVal Value As System.DateTime)
            _DataFim_pgr = Value
        End Set
    End Property
#End Region

    Private _UsrCad_pgr As System.String
#Region " Usuário Cadastro "
    Public Overridable Property UsrCad_pgr() As System.String
        Get
            Return _UsrCad_pgr
        End Get
        Set(ByVal Value As System.String)
            _UsrCad_pgr = Value
        End Set
    End Property
#End Region

    Private _Empresa_pgr As System.Nullable(Of System.Int16)
#Region " Empresa "
    Public Overridable Property Empresa_pgr() As System.Int16
        Get
            ' Int16 wrapped in Nullable; same rule, throws until set.
            Return _Empresa_pgr.Value
        End Get
        Set(ByVal Value As System.Int16)
            _Empresa_pgr = Value
        End Set
    End Property
#End Region

    Private _Obra_pgr As System.String
#Region " Obra "
    Public Overridable Property Obra_pgr() As System.String
        Get
            Return _Obra_pgr
        End Get
        Set(ByVal Value As System.String)
            _Obra_pgr = Value
        End Set
    End Property
#End Region

#End Region

#Region " Mapeamento dos ColumnNames "

    ''' <summary>
    ''' Returns one mapping object per instance: the Static local survives between calls on this
    ''' instance and is built only while still Nothing.
    ''' </summary>
    Public Function ColumnNames() As _ProspectGrupoRelacionamento.ProspectGrupoRelacionamentoColumnNames
        Static CN As _ProspectGrupoRelacionamento.ProspectGrupoRelacionamentoColumnNames
        If CN Is Nothing Then CN = New _ProspectGrupoRelacionamento.ProspectGrupoRelacionamentoColumnNames
        Return CN
    End Function

#End Region

End Class
