' Holds one record's values in memory as an object that inherits Info and is exposed to COM
' through an AutoDual class interface. Because of that interface, adding, removing or reordering
' public members changes what COM clients see. Callers fill it either with the parameterless
' constructor followed by property sets, or all at once with the eighteen-argument constructor.
' Seven properties keep their value in a Nullable field while exposing a non-nullable type, so
' they can only be read after they have been set. ColumnNames hands out one column-name object per
' instance, built on first request.
Imports Talledex.UAU.DAL

''' <summary>
''' Classe que representa a tabela V_REGCONTSERV.
''' Registra os dados de um registro de controle de serviço.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class RegistroControleServicoInfo
    Inherits Info
#Region " Constructors "
    ''' <summary>
    ''' Leaves every field at its default: Nothing for the strings, 0 for Num_ContServ, Emp_ContServ
    ''' and TipoOrigem_ContServ, and no value in the seven Nullable fields, so reading any of those
    ''' seven properties throws until it has been assigned.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the properties rather than the fields, so an override of any Overridable
    ''' setter in a derived class runs here, before the derived constructor's own body. Once this
    ''' returns, all seven Nullable fields hold a value and every getter succeeds; strings passed as
    ''' Nothing stay Nothing.
    ''' </summary>
    Public Sub New(ByVal Num_ContServ As Int32, ByVal CodServico_ContServ As String, ByVal Obra_ContServ As String, ByVal LocalRegistro_ContServ As String, ByVal DtAbertura_ContServ As DateTime, ByVal DtFechar_ContServ As DateTime, ByVal Aprovado_ContServ As Byte, ByVal Responsavel_ContServ As String, ByVal Anotacao_ContServ As String, ByVal UsrCad_ContServ As String, ByVal DtCad_ContServ As DateTime, ByVal UsrAlt_ContServ As String, ByVal DtAlt_ContServ As DateTime, ByVal CodResp_ContServ As Int32, ByVal Emp_ContServ As Int16, ByVal Anexos_ContServ As Byte, ByVal TipoOrigem_ContServ As Byte, ByVal Origem_ContServ As String)
        Me.Num_ContServ = Num_ContServ
        Me.CodServico_ContServ = CodServico_ContServ
        Me.Obra_ContServ = Obra_ContServ
        Me.LocalRegistro_ContServ = LocalRegistro_ContServ
        Me.DtAbertura_ContServ = DtAbertura_ContServ
        Me.DtFechar_ContServ = DtFechar_ContServ
        Me.Aprovado_ContServ = Aprovado_ContServ
        Me.Responsavel_ContServ = Responsavel_ContServ
        Me.Anotacao_ContServ = Anotacao_ContServ
        Me.UsrCad_ContServ = UsrCad_ContServ
        Me.DtCad_ContServ = DtCad_ContServ
        Me.UsrAlt_ContServ = UsrAlt_ContServ
        Me.DtAlt_ContServ = DtAlt_ContServ
        Me.CodResp_ContServ = CodResp_ContServ
        Me.Emp_ContServ = Emp_ContServ
        Me.Anexos_ContServ = Anexos_ContServ
        Me.TipoOrigem_ContServ = TipoOrigem_ContServ
        Me.Origem_ContServ = Origem_ContServ
    End Sub
#End Region
#Region "Properties"
    ''' <summary>
    ''' Plain Int32, so an unset value reads as 0 and cannot be told apart from an assigned 0.
    ''' </summary>
    Private _Num_ContServ As Int32
    Public Overridable Property  Num_ContServ() As Int32
        Get
            Return Me._Num_ContServ
        End Get
        Set(ByVal Value As Int32)
            _Num_ContServ = Value
        End Set
    End Property


    Private _CodServico_ContServ As String
    Public Overridable Property  CodServico_ContServ() As String
        Get
            Return Me._CodServico_ContServ
        End Get
        Set(ByVal Value As String)
            _CodServico_ContServ = Value
        End Set
    End Property


    Private _Obra_ContServ As String
    Public Overridable Property  Obra_ContServ() As String
        Get
            Return Me._Obra_ContServ
        End Get
        Set(ByVal Value As String)
            _Obra_ContServ = Value
        End Set
    End Property


    Private _LocalRegistro_ContServ As String
    Public Overridable Property  LocalRegistro_ContServ() As String
        Get
            Return Me._LocalRegistro_ContServ
        End Get
        Set(ByVal Value As String)
            _LocalRegistro_ContServ = Value
        End Set
    End Property


    ''' <summary>
    ''' Stored as Nullable(Of DateTime) but exposed as DateTime: the setter always wraps the value,
    ''' and the getter reads .Value, which throws InvalidOperationException while nothing has been
    ''' set. For example, New() followed directly by reading DtAbertura_ContServ throws, whereas
    ''' reading Num_ContServ returns 0.
    ''' </summary>
    Private _DtAbertura_ContServ As Nullable(Of DateTime)
    Public Overridable Property  DtAbertura_ContServ() As DateTime
        Get
            Return Me._DtAbertura_ContServ.Value
        End Get
        Set(ByVal Value As DateTime)
            _DtAbertura_ContServ = New Nullable(Of DateTime)(Value)
        End Set
    End Property


    ''' <summary>
    ''' Same pattern as DtAbertura_ContServ; once set it cannot be cleared back to no value through
    ''' the property, because the setter accepts only a DateTime.
    ''' </summary>
    Private _DtFechar_ContServ As Nullable(Of DateTime)
    Public Overridable Property  DtFechar_ContServ() As DateTime
        Get
            Return Me._DtFechar_ContServ.Value
        End Get
        Set(ByVal Value As DateTime)
            _DtFechar_ContServ = New Nullable(Of DateTime)(Value)
        End Set
    End Property


    ''' <summary>
    ''' Nullable(Of Byte) behind a Byte property: an assigned 0 reads back as 0, but a field never
    ''' assigned throws on read, so 0 and unset are distinct states here.
    ''' </summary>
    Private _Aprovado_ContServ As Nullable(Of Byte)
    Public Overridable Property  Aprovado_ContServ() As Byte
        Get
            Return Me._Aprovado_ContServ.Value
        End Get
        Set(ByVal Value As Byte)
            _Aprovado_ContServ = New Nullable(Of Byte)(Value)
        End Set
    End Property


    Private _Responsavel_ContServ As String
    Public Overridable Property  Responsavel_ContServ() As String
        Get
            Return Me._Responsavel_ContServ
        End Get
        Set(ByVal Value As String)
            _Responsavel_ContServ = Value
        End Set
    End Property


    Private _Anotacao_ContServ As String
    Public Overridable Property  Anotacao_ContServ() As String
        Get
            Return Me._Anotacao_ContServ
        End Get
        Set(ByVal Value As String)
            _Anotacao_ContServ = Value
        End Set
    End Property


    Private _UsrCad_ContServ As String
    Public Overridable Property  UsrCad_ContServ() As String
        Get
            Return Me._UsrCad_ContServ
        End Get
        Set(ByVal Value As String)
            _UsrCad_ContServ = Value
        End Set
    End Property


    ''' <summary>
    ''' Nullable-backed like the other date properties, and so is DtAlt_ContServ below; both must be
    ''' set before they are read.
    ''' </summary>
    Private _DtCad_ContServ As Nullable(Of DateTime)
    Public Overridable Property  DtCad_ContServ() As DateTime
        Get
            Return Me._DtCad_ContServ.Value
        End Get
        Set(ByVal Value As DateTime)
            _DtCad_ContServ = New Nullable(Of DateTime)(Value)
        End Set
    End Property


    Private _UsrAlt_ContServ As String
    Public Overridable Property  UsrAlt_ContServ() As String
        Get
            Return Me._UsrAlt_ContServ
        End Get
        Set(ByVal Value As String)
            _UsrAlt_ContServ = Value
        End Set
    End Property


    Private _DtAlt_ContServ As Nullable(Of DateTime)
    Public Overridable Property  DtAlt_ContServ() As DateTime
        Get
            Return Me._DtAlt_ContServ.Value
        End Get
        Set(ByVal Value As DateTime)
            _DtAlt_ContServ = New Nullable(Of DateTime)(Value)
        End Set
    End Property


    ''' <summary>
    ''' Nullable(Of Int32) behind an Int32, unlike Num_ContServ, which is a plain Int32 and reads 0
    ''' when unset.
    ''' </summary>
    Private _CodResp_ContServ As Nullable(Of Int32)
    Public Overridable Property  CodResp_ContServ() As Int32
        Get
            Return Me._CodResp_ContServ.Value
        End Get
        Set(ByVal Value As Int32)
            _CodResp_ContServ = New Nullable(Of Int32)(Value)
        End Set
    End Property


    ''' <summary>
    ''' Plain Int16 rather than Nullable, so an unset value reads as 0 instead of throwing.
    ''' </summary>
    Private _Emp_ContServ As Int16
    Public Overridable Property  Emp_ContServ() As Int16
        Get
            Return Me._Emp_ContServ
        End Get
        Set(ByVal Value As Int16)
            _Emp_ContServ = Value
        End Set
    End Property


    ''' <summary>
    ''' Nullable(Of Byte), so reading before assignment throws, unlike TipoOrigem_ContServ below,
    ''' which is a plain Byte and reads 0.
    ''' </summary>
    Private _Anexos_ContServ As Nullable(Of Byte)
    Public Overridable Property  Anexos_ContServ() As Byte
        Get
            Return Me._Anexos_ContServ.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexos_ContServ = New Nullable(Of Byte)(Value)
        End Set
    End Property

    Private _TipoOrigem_ContServ As Byte
    Public Overridable Property TipoOrigem_ContServ() As Byte
        Get
            Return Me._TipoOrigem_ContServ
        End Get
        Set(ByVal Value As Byte)
            _TipoOrigem_ContServ = Value
        End Set
    End Property

    Private _Origem_ContServ As String
    Public Overridable Property Origem_ContServ() As String
        Get
            Return Me._Origem_ContServ
        End Get
        Set(ByVal Value As String)
            _Origem_ContServ = Value
        End Set
    End Property
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Per-instance cache for ColumnNames; stays Nothing until the first call.
    ''' </summary>
    Private _columnNames As _RegistroControleServico.RegistroControleServicoColumnNames
    Public Function ColumnNames() As _RegistroControleServico.RegistroControleServicoColumnNames
        ' The first call creates the column-name object. Every later call on the same instance
        ' returns that same reference, so callers of one instance share a single object while
        ' separate instances each build their own.
        If _columnNames Is Nothing Then
            _columnNames = New _RegistroControleServico.RegistroControleServicoColumnNames()
        End If
        Return _columnNames
    End Function
#End Region
End Class
