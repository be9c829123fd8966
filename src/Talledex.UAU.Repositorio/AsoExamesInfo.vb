' Holds one exam line of an occupational health record (ASO) as an in-memory row: protected fields
' sit behind overridable properties of the same name. The full constructor fills every field
' through the setters, and the empty constructor leaves them at defaults to be set one by one.
' ColumnNames lazily supplies the data-layer helper with typed column names for filters and
' sorting. Three fields are nullable behind non-nullable properties, so they must be assigned
' before they are read.
Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes the public members, inherited ones included, as a dual COM interface, so
''' changing the public member list or its order alters what early-bound COM clients see.
''' </summary>
<Runtime.InteropServices.ClassInterfaceAttribute(Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class AsoExamesInfo
    Inherits Info

#Region " Declaração de Variaveis "

    Protected _NumCapRH_eAso As Integer
    Protected _NumAso_eAso As Integer
    Protected _Numero_eAso As Integer
    Protected _DataExame_eAso As DateTime
    Protected _DataAlt_eAso As DateTime
    Protected _UsrAlt_eAso As String
    Protected _CodTes_eAso As String
    ''' <summary>
    ''' Has no value until TipoTabTes_eAso is set. Because it is Protected, subclasses may write it
    ''' directly, bypassing the setter.
    ''' </summary>
    Protected _TipoTabTes_eAso As Nullable(Of Int16)
    ''' <summary>
    ''' Also empty until set. It only holds 0 to 255, as does _IndicativoResultado_eAso below.
    ''' </summary>
    Protected _OrdemExame_eAso As Nullable(Of Byte)
    Protected _IndicativoResultado_eAso As Nullable(Of Byte)
    Protected _Observacao_eAso As String

#End Region


#Region " Definição do Esquema "


#End Region
#Region " Construtores "

    ''' <summary>
    ''' Numbers start at 0, strings at Nothing, both dates at DateTime.MinValue, and the three
    ''' nullable fields with no value.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Every argument passes through the overridable setters, so derived overrides run here too.
    ''' Since all parameters are plain types, the nullable fields always end up with a value.
    ''' </summary>
    Public Sub New(ByVal NumCapRH_eAso As Integer, ByVal NumAso_eAso As Integer, ByVal Numero_eAso As Integer, ByVal DataExame_eAso As DateTime, ByVal DataAlt_eAso As DateTime, ByVal UsrAlt_eAso As String, ByVal CodTes_eAso As String, ByVal TipoTabTes_eAso As Int16, ByVal OrdemExame_eAso As Byte, ByVal IndicativoResultado_eAso As Byte, ByVal Observacao_eAso As String)
        Me.NumCapRH_eAso = NumCapRH_eAso
        Me.NumAso_eAso = NumAso_eAso
        Me.Numero_eAso = Numero_eAso
        Me.DataExame_eAso = DataExame_eAso
        Me.DataAlt_eAso = DataAlt_eAso
        Me.UsrAlt_eAso = UsrAlt_eAso
        Me.CodTes_eAso = CodTes_eAso
        Me.TipoTabTes_eAso = TipoTabTes_eAso
        Me.OrdemExame_eAso = OrdemExame_eAso
        Me.IndicativoResultado_eAso = IndicativoResultado_eAso
        Me.Observacao_eAso = Observacao_eAso
    End Sub

#End Region


#Region " Propriedades "

    Public Overridable Property NumCapRH_eAso() As Integer
        Get
            Return _NumCapRH_eAso
        End Get
        Set(ByVal Value As Integer)
            _NumCapRH_eAso = Value
        End Set
    End Property

    Public Overridable Property NumAso_eAso() As Integer
        Get
            Return _NumAso_eAso
        End Get
        Set(ByVal Value As Integer)
            _NumAso_eAso = Value
        End Set
    End Property

    Public Overridable Property Numero_eAso() As Integer
        Get
            Return _Numero_eAso
        End Get
        Set(ByVal Value As Integer)
            _Numero_eAso = Value
        End Set
    End Property

    Public Overridable Property DataExame_eAso() As DateTime
        Get
            Return _DataExame_eAso
        End Get
        Set(ByVal Value As DateTime)
            _DataExame_eAso = Value
        End Set
    End Property

    Public Overridable Property DataAlt_eAso() As DateTime
        Get
            Return _DataAlt_eAso
        End Get
        Set(ByVal Value As DateTime)
            _DataAlt_eAso = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_eAso() As String
        Get
            Return _UsrAlt_eAso
        End Get
        Set(ByVal Value As String)
            _UsrAlt_eAso = Value
        End Set
    End Property

    Public Overridable Property CodTes_eAso() As String
        Get
            Return _CodTes_eAso
        End Get
        Set(ByVal Value As String)
            _CodTes_eAso = Value
        End Set
    End Property

    Public Overridable Property TipoTabTes_eAso() As Int16
        Get
            ' Converting the empty Nullable(Of Int16) to Int16 throws InvalidOperationException.
            ' For example, a fresh instance made with New() fails here until TipoTabTes_eAso is
            ' assigned.
            Return _TipoTabTes_eAso
        End Get
        Set(ByVal Value As Int16)
            _TipoTabTes_eAso = Value
        End Set
    End Property

    Public Overridable Property OrdemExame_eAso() As Byte
        Get
            ' Follows the same rule: after OrdemExame_eAso = 2 the getter returns 2, but before
            ' any assignment it throws.
            Return _OrdemExame_eAso
        End Get
        Set(ByVal Value As Byte)
            _OrdemExame_eAso = Value
        End Set
    End Property

    Public Overridable Property IndicativoResultado_eAso() As Byte
        Get
            ' Throws InvalidOperationException on a field that was never set, so a missing result
            ' cannot be told apart from 0 through this property.
            Return _IndicativoResultado_eAso
        End Get
        Set(ByVal Value As Byte)
            _IndicativoResultado_eAso = Value
        End Set
    End Property

    'campo para observacao direta do exame
    Public Overridable Property Observacao_eAso() As String
        Get
            Return _Observacao_eAso
        End Get
        Set(ByVal Value As String)
            _Observacao_eAso = Value
        End Set
    End Property

#End Region


#Region " ColumnNames "
    ' Esta propriedade fornece nomes fortemente tipados para as colunas, para 
    ' serem usados em classes de filtro e ordenação
    Private _colNomes As _AsoExames.AsoExamesColumnNames
    ''' <summary>
    ''' Creates the helper once per instance and keeps it in _colNomes, so repeated calls return the
    ''' same object.
    ''' </summary>
    Public Function ColumnNames() As _AsoExames.AsoExamesColumnNames
        If _colNomes Is Nothing Then
            _colNomes = New _AsoExames.AsoExamesColumnNames
        End If
        Return _colNomes
    End Function
#End Region

End Class
