' Holds one occupational health record (ASO) as an in-memory row, with each protected field read
' and written through an overridable property. The record can be filled field by field after the
' empty constructor, or all at once through the full constructor, whose last parameter is Num_Aso.
' Four fields are nullable while their properties are not, so those values must be set before any
' read. ColumnNames lazily supplies the typed column-name helper from the data layer.
Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' Unlike the neighbouring classes, this attribute ends with a line-continuation underscore.
''' AutoDual publishes all public members, inherited ones included, as a dual COM interface whose
''' layout follows member order.
''' </summary>
<Runtime.InteropServices.ClassInterfaceAttribute(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AsoInfo
    Inherits Info

#Region " Declaração de Variaveis "

    Protected _NumCapRH_Aso As Integer
    Protected _DataEmissao_Aso As DateTime
    ''' <summary>
    ''' Stays empty until DataProxExame_Aso is assigned. Reading it before then throws instead of
    ''' returning a default date.
    ''' </summary>
    Protected _DataProxExame_Aso As Nullable(Of DateTime)
    Protected _UsrAlt_Aso As String
    ''' <summary>
    ''' Behaves like _DataProxExame_Aso: it has no value until DataAlt_Aso is set.
    ''' </summary>
    Protected _DataAlt_Aso As Nullable(Of DateTime)
    Protected _Observacao_Aso As String
    ''' <summary>
    ''' Together with _Resultado_Aso, this is a nullable Byte that stays empty under the empty
    ''' constructor. Both are Protected, so subclasses can write them without the setters.
    ''' </summary>
    Protected _Anexos_Aso As Nullable(Of Byte)
    Protected _TipoExame_Aso As Byte
    Protected _CRMMedico_Aso As String
    Protected _UFMedico_Aso As String
    Protected _Resultado_Aso As Nullable(Of Byte)
    Protected _CRMRespPCMSO_Aso As String
    Protected _UFRespPCMSO_Aso As String
    ''' <summary>
    ''' The record number is declared last and is the last constructor argument. Positional callers
    ''' must therefore pass it after UFRespPCMSO_Aso, not first.
    ''' </summary>
    Protected _Num_Aso As Integer

#End Region


#Region " Definição do Esquema "


#End Region
#Region " Construtores "

    ''' <summary>
    ''' Leaves DataEmissao_Aso at DateTime.MinValue, TipoExame_Aso and the two numbers at 0, the
    ''' strings at Nothing, and the four nullable fields empty.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Routes all fourteen arguments through the overridable setters, so every nullable field ends
    ''' up holding a value and any derived override runs during construction.
    ''' </summary>
    Public Sub New(ByVal NumCapRH_Aso As Integer, ByVal DataEmissao_Aso As DateTime, ByVal DataProxExame_Aso As DateTime, ByVal UsrAlt_Aso As String, ByVal DataAlt_Aso As DateTime, ByVal Observacao_Aso As String, ByVal Anexos_Aso As Byte, ByVal TipoExame_Aso As Byte, ByVal CRMMedico_Aso As String, ByVal UFMedico_Aso As String, ByVal Resultado_Aso As Byte, ByVal CRMRespPCMSO_Aso As String, ByVal UFRespPCMSO_Aso As String, ByVal Num_Aso As Integer)
        Me.NumCapRH_Aso = NumCapRH_Aso
        Me.DataEmissao_Aso = DataEmissao_Aso
        Me.DataProxExame_Aso = DataProxExame_Aso
        Me.UsrAlt_Aso = UsrAlt_Aso
        Me.DataAlt_Aso = DataAlt_Aso
        Me.Observacao_Aso = Observacao_Aso
        Me.Anexos_Aso = Anexos_Aso
        Me.TipoExame_Aso = TipoExame_Aso
        Me.CRMMedico_Aso = CRMMedico_Aso
        Me.UFMedico_Aso = UFMedico_Aso
        Me.Resultado_Aso = Resultado_Aso
        Me.CRMRespPCMSO_Aso = CRMRespPCMSO_Aso
        Me.UFRespPCMSO_Aso = UFRespPCMSO_Aso
        Me.Num_Aso = Num_Aso
    End Sub

#End Region


#Region " Propriedades "

    Public Overridable Property NumCapRH_Aso() As Integer
        Get
            Return _NumCapRH_Aso
        End Get
        Set(ByVal Value As Integer)
            _NumCapRH_Aso = Value
        End Set
    End Property

    Public Overridable Property DataEmissao_Aso() As DateTime
        Get
            Return _DataEmissao_Aso
        End Get
        Set(ByVal Value As DateTime)
            _DataEmissao_Aso = Value
        End Set
    End Property

    Public Overridable Property DataProxExame_Aso() As DateTime
        Get
            ' Narrowing the empty Nullable(Of DateTime) throws InvalidOperationException. A record
            ' built with New() must have DataProxExame_Aso assigned before this is read.
            Return _DataProxExame_Aso
        End Get
        Set(ByVal Value As DateTime)
            _DataProxExame_Aso = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_Aso() As String
        Get
            Return _UsrAlt_Aso
        End Get
        Set(ByVal Value As String)
            _UsrAlt_Aso = Value
        End Set
    End Property

    Public Overridable Property DataAlt_Aso() As DateTime
        Get
            ' Applies the same rule to DataAlt_Aso: if the field is empty, the read throws rather
            ' than returning DateTime.MinValue.
            Return _DataAlt_Aso
        End Get
        Set(ByVal Value As DateTime)
            _DataAlt_Aso = Value
        End Set
    End Property

    Public Overridable Property Observacao_Aso() As String
        Get
            Return _Observacao_Aso
        End Get
        Set(ByVal Value As String)
            _Observacao_Aso = Value
        End Set
    End Property

    Public Overridable Property Anexos_Aso() As Byte
        Get
            ' Returns the stored Byte once Anexos_Aso is set, for example 1 after Anexos_Aso = 1.
            ' Before that, the read throws InvalidOperationException.
            Return _Anexos_Aso
        End Get
        Set(ByVal Value As Byte)
            _Anexos_Aso = Value
        End Set
    End Property

    Public Overridable Property TipoExame_Aso() As Byte
        Get
            Return _TipoExame_Aso
        End Get
        Set(ByVal Value As Byte)
            _TipoExame_Aso = Value
        End Set
    End Property

    'medico que solicitou todos os procedimentos do ASO
    Public Overridable Property CRMMedico_Aso() As String
        Get
            Return _CRMMedico_Aso
        End Get
        Set(ByVal Value As String)
            _CRMMedico_Aso = Value
        End Set
    End Property

    Public Overridable Property UFMedico_Aso() As String
        Get
            Return _UFMedico_Aso
        End Get
        Set(ByVal Value As String)
            _UFMedico_Aso = Value
        End Set
    End Property

    Public Overridable Property Resultado_Aso() As Byte
        Get
            ' Throws on an empty field, so a record with no result cannot be read through this
            ' property and does not return 0.
            Return _Resultado_Aso
        End Get
        Set(ByVal Value As Byte)
            _Resultado_Aso = Value
        End Set
    End Property

    'medico que fez o exame 
    Public Overridable Property CRMRespPCMSO_Aso() As String
        Get
            Return _CRMRespPCMSO_Aso
        End Get
        Set(ByVal Value As String)
            _CRMRespPCMSO_Aso = Value
        End Set
    End Property

    Public Overridable Property UFRespPCMSO_Aso() As String
        Get
            Return _UFRespPCMSO_Aso
        End Get
        Set(ByVal Value As String)
            _UFRespPCMSO_Aso = Value
        End Set
    End Property

    Public Overridable Property Num_Aso() As Integer
        Get
            Return _Num_Aso
        End Get
        Set(ByVal Value As Integer)
            _Num_Aso = Value
        End Set
    End Property

#End Region


#Region " ColumnNames "
    ' Esta propriedade fornece nomes fortemente tipados para as colunas, para 
    ' serem usados em classes de filtro e ordenação
    Private _colNomes As _Aso.AsoColumnNames
    ''' <summary>
    ''' Builds the helper on the first call and caches it in _colNomes, so the same object is
    ''' returned for the life of the instance.
    ''' </summary>
    Public Function ColumnNames() As _Aso.AsoColumnNames
        If _colNomes Is Nothing Then
            _colNomes = New _Aso.AsoColumnNames
        End If
        Return _colNomes
    End Function
#End Region

End Class
