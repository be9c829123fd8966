' Represents one Estabelecimento record as a COM-visible object: protected fields back overridable
' properties, the full constructor sets all seventeen properties, and ColumnNames lazily hands out
' one cached column-name object per instance. Eleven fields are Nullable while their properties
' expose plain types. An instance from the parameterless constructor therefore throws
' InvalidOperationException when any of those eleven is read before it is set. Setters always wrap
' a value, so such a field stays empty only on a parameterless-built instance or when a derived
' class writes the protected field directly.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices


''' <summary>
''' AutoDual builds a dual COM interface from the public members, so their names, order and
''' signatures define what COM callers bind to.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class EstabelecimentoInfo
    Inherits Info

    ''' <summary>
    ''' Int16 key parts, so Num_Est and CodEmp_Est are limited to -32768 through 32767.
    ''' </summary>
    Protected _Num_Est As Int16
    Protected _CodEmp_Est As Int16
    Protected _CodObr_Est As String
    Protected _CodAtvEco_Est As String
    ''' <summary>
    ''' This field and the others declared Nullable below can hold no value at all, distinct from
    ''' zero or False, but only at field level; the properties return plain Double, Int32, Byte,
    ''' Date or Boolean.
    ''' </summary>
    Protected _AliqGilRat_Est As Nullable(Of Double)
    Protected _NumProcRat_Est As Nullable(Of Int32)
    Protected _Fap_Est As Nullable(Of Double)
    Protected _NumProcFap_Est As Nullable(Of Int32)
    Protected _TipoCaepf_Est As Nullable(Of Byte)
    Protected _IndSubstPatrObra_Est As Nullable(Of Byte)
    Protected _NumProcAprendiz_Est As Nullable(Of Int32)
    Protected _NumProcPCD_Est As Nullable(Of Int32)
    Protected _DataInicio_Est As Nullable(Of DateTime)
    Protected _DataTermino_Est As Nullable(Of DateTime)
    ''' <summary>
    ''' Not nullable, unlike the two dates above: when unset it reads as DateTime.MinValue instead
    ''' of throwing.
    ''' </summary>
    Protected _DataAlt_Est As DateTime
    Protected _UsrAlt_Est As String
    Protected _EnviaFAPeSocial_Est As Nullable(Of Boolean)

#Region "Constructors"
    ''' <summary>
    ''' Construtor Padrão de Estabelecimento
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Construtor com valores iniciais de Estabelecimento
    ''' </summary>
    Public Sub New(ByVal Num_Est As Int16, ByVal CodEmp_Est As Int16, ByVal CodObr_Est As String, ByVal CodAtvEco_Est As String, ByVal AliqGilRat_Est As Double, ByVal NumProcRat_Est As Int32, ByVal Fap_Est As Double, ByVal NumProcFap_Est As Int32, ByVal TipoCaepf_Est As Byte, ByVal IndSubstPatrObra_Est As Byte, ByVal NumProcAprendiz_Est As Int32, ByVal NumProcPCD_Est As Int32, ByVal DataInicio_Est As Date, ByVal DataTermino_Est As Date, ByVal DataAlt_Est As Date, ByVal UsrAlt_Est As String, ByVal EnviaFAPeSocial_Est As Boolean)
        ' Assigned through overridable properties, so a derived override of any setter runs during
        ' construction.
        Me.Num_Est = Num_Est
        Me.CodEmp_Est = CodEmp_Est
        Me.CodObr_Est = CodObr_Est
        Me.CodAtvEco_Est = CodAtvEco_Est
        ' Each nullable-backed setter receives a plain value here, so after this constructor all
        ' eleven nullable fields hold values; for example, passing 0 for NumProcRat_Est stores 0,
        ' not Nothing.
        Me.AliqGilRat_Est = AliqGilRat_Est
        Me.NumProcRat_Est = NumProcRat_Est
        Me.Fap_Est = Fap_Est
        Me.NumProcFap_Est = NumProcFap_Est
        Me.TipoCaepf_Est = TipoCaepf_Est
        Me.IndSubstPatrObra_Est = IndSubstPatrObra_Est
        Me.NumProcAprendiz_Est = NumProcAprendiz_Est
        Me.NumProcPCD_Est = NumProcPCD_Est
        Me.DataInicio_Est = DataInicio_Est
        Me.DataTermino_Est = DataTermino_Est
        Me.DataAlt_Est = DataAlt_Est
        Me.UsrAlt_Est = UsrAlt_Est
        Me.EnviaFAPeSocial_Est = EnviaFAPeSocial_Est
    End Sub

#End Region

#Region "Public Properties"
    ''' <summary>
    ''' Campo Código do Estabelecimento de chave primária
    ''' </summary>	
    Public Overridable Property Num_Est() As Int16
        Get
            Return _Num_Est
        End Get
        Set (ByVal value As Int16)
            _Num_Est = value
        End Set
    End Property

    ''' <summary>
    ''' Campo Código da Empresa de chave primária
    ''' </summary>	
    Public Overridable Property CodEmp_Est() As Int16
        Get
            Return _CodEmp_Est
        End Get
        Set (ByVal value As Int16)
            _CodEmp_Est = value
        End Set
    End Property

    ''' <summary>
    ''' Campo Código da Obra de chave primária
    ''' </summary>	
    Public Overridable Property CodObr_Est() As String
        Get
            Return _CodObr_Est
        End Get
        Set (ByVal value As String)
            _CodObr_Est = value
        End Set
    End Property

    ''' <summary>
    ''' Campo Código da Atividade Econômica associada
    ''' </summary>	
    Public Overridable Property CodAtvEco_Est() As String
        Get
            Return _CodAtvEco_Est
        End Get
        Set (ByVal value As String)
            _CodAtvEco_Est = value
        End Set
    End Property

    ''' <summary>
    ''' Campo Aliquota GILRAT
    ''' </summary>	
    Public Overridable Property AliqGilRat_Est() As Double
        Get
            ' Converts the Nullable(Of Double) to Double and throws InvalidOperationException if
            ' no value has been stored yet; every getter below whose field is nullable converts,
            ' and fails, the same way.
            Return _AliqGilRat_Est
        End Get
        Set (ByVal value As Double)
            _AliqGilRat_Est = value
        End Set
    End Property

    ''' <summary>
    ''' Campo Número do Processo Judicial Redução/RAT
    ''' </summary>	
    Public Overridable Property NumProcRat_Est() As Int32
        Get
            Return _NumProcRat_Est
        End Get
        Set (ByVal value As Int32)
            _NumProcRat_Est = value
        End Set
    End Property

    ''' <summary>
    ''' Campo Fator Acidentário
    ''' </summary>	
    Public Overridable Property Fap_Est() As Double
        Get
            Return _Fap_Est
        End Get
        Set (ByVal value As Double)
            _Fap_Est = value
        End Set
    End Property

    ''' <summary>
    ''' Campo Número Processo Judicial Fator Acidentário
    ''' </summary>	
    Public Overridable Property NumProcFap_Est() As Int32
        Get
            Return _NumProcFap_Est
        End Get
        Set (ByVal value As Int32)
            _NumProcFap_Est = value
        End Set
    End Property

    ''' <summary>
    ''' Campo Tipo CAEPF
    ''' </summary>	
    Public Overridable Property TipoCaepf_Est() As Byte
        Get
            Return _TipoCaepf_Est
        End Get
        Set (ByVal value As Byte)
            _TipoCaepf_Est = value
        End Set
    End Property

    ''' <summary>
    ''' Campo Contratação Pesoa Física
    ''' </summary>	
    Public Overridable Property IndSubstPatrObra_Est() As Byte
        Get
            Return _IndSubstPatrObra_Est
        End Get
        Set (ByVal value As Byte)
            _IndSubstPatrObra_Est = value
        End Set
    End Property

    ''' <summary>
    ''' Campo Processo Judicial Aprendiz
    ''' </summary>	
    Public Overridable Property NumProcAprendiz_Est() As Int32
        Get
            Return _NumProcAprendiz_Est
        End Get
        Set (ByVal value As Int32)
            _NumProcAprendiz_Est = value
        End Set
    End Property

    ''' <summary>
    ''' Campo Processo Judicial PCD
    ''' </summary>	
    Public Overridable Property NumProcPCD_Est() As Int32
        Get
            Return _NumProcPCD_Est
        End Get
        Set (ByVal value As Int32)
            _NumProcPCD_Est = value
        End Set
    End Property

    ''' <summary>
    ''' Campo Data do Inicio das assinaturas
    ''' </summary>	
    Public Overridable Property DataInicio_Est() As Date
        Get
            ' Returns a Date, not a nullable Date, so an instance built without a start date
            ' throws here instead of returning Nothing.
            Return _DataInicio_Est
        End Get
        Set (ByVal value As Date)
            _DataInicio_Est = value
        End Set
    End Property

    ''' <summary>
    ''' Campo Data do termino das assinaturas
    ''' </summary>	
    Public Overridable Property DataTermino_Est() As Date
        Get
            Return _DataTermino_Est
        End Get
        Set (ByVal value As Date)
            _DataTermino_Est = value
        End Set
    End Property

    ''' <summary>
    ''' Campo Data da ALteração
    ''' </summary>	
    Public Overridable Property DataAlt_Est() As DateTime
        Get
            Return _DataAlt_Est
        End Get
        Set (ByVal value As DateTime)
            _DataAlt_Est = value
        End Set
    End Property

    ''' <summary>
    ''' Campo Usuário que Alterou
    ''' </summary>	
    Public Overridable Property UsrAlt_Est() As String
        Get
            Return _UsrAlt_Est
        End Get
        Set (ByVal value As String)
            _UsrAlt_Est = value
        End Set
    End Property

    ''' <summary>
    ''' Campo EnviaFAPeSocial
    ''' </summary>	
    Public Overridable Property EnviaFAPeSocial_Est() As Boolean
        Get
            ' Reading this on an instance made by the parameterless constructor throws, since the
            ' Boolean? field has no value until the setter or the full constructor runs.
            Return _EnviaFAPeSocial_Est
        End Get
        Set (ByVal value As Boolean)
            _EnviaFAPeSocial_Est = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Referencia de programação para uso com colletions em Estabelecimento
    ''' </summary>	
    Public Function ColumnNames() As _Estabelecimento.EstabelecimentoColumnNames
        ' Lazily creates the column-name object: the first call allocates it, and each later call
        ' returns that same instance.
        If Me.m_ColumnNames Is Nothing Then
            Me.m_ColumnNames = New _Estabelecimento.EstabelecimentoColumnNames()
        End If
        Return Me.m_ColumnNames
    End Function

    ''' <summary>
    ''' Cache for ColumnNames; Nothing until its first call.
    ''' </summary>
    Private m_ColumnNames As _Estabelecimento.EstabelecimentoColumnNames

End Class
