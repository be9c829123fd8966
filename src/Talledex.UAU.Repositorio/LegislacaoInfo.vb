' Holds one record of ten values, including Codigo_Leg, TipoLeg_Leg, Descricao_Leg,
' Observacao_Leg, Obrigatorio_Leg, AtInat_Leg and the change user and date, as an AutoDual-exposed
' Info subclass. Each value lives in a private field that a matching Overridable property reads
' and writes. Eight fields hold plain values or strings. NumTipoLeg_Leg and CodCadDoc_Leg use
' Nullable fields whose getters unwrap .Value. As in the sibling record classes, ColumnNames
' returns a lazily created column-name object.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> Public Class LegislacaoInfo
    Inherits Info

#Region "Declarações internas"
    Private _Codigo_Leg As String
    Private _TipoLeg_Leg As Byte
    Private _Descricao_Leg As String
    Private _Observacao_Leg As String
    ''' <summary>
    ''' A plain Boolean, so an object made with the parameterless constructor reports False here
    ''' rather than an unknown state.
    ''' </summary>
    Private _Obrigatorio_Leg As Boolean
    Private _UsrAlt_Leg As String
    Private _DataAlt_Leg As Date
    ''' <summary>
    ''' Byte field; 0 until assigned, and values above 255 cannot be stored.
    ''' </summary>
    Private _AtInat_Leg As Byte
    ''' <summary>
    ''' These two nullable fields start with no value and receive one only through their setters or
    ''' the full constructor.
    ''' </summary>
    Private _NumTipoLeg_Leg As Nullable(Of Int16)
    Private _CodCadDoc_Leg As Nullable(Of Integer)
#End Region


#Region "Construtors e Destructors"
    ''' <summary>
    ''' Construtor
    ''' Construtor vazio
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Construtor
    ''' Construtor com alusão aos dados
    ''' </summary>
    Public Sub New(ByVal Codigo_Leg As String, ByVal TipoLeg_Leg As Byte, ByVal Descricao_Leg As String, ByVal Observacao_Leg As String, ByVal Obrigatorio_Leg As Boolean, ByVal UsrAlt_Leg As String, ByVal DataAlt_Leg As Date, ByVal AtInat_Leg As Byte, ByVal NumTipoLeg_Leg As Int16, ByVal CodCadDoc_Leg As Int32)
        MyBase.New()
        ' Each assignment goes through the Overridable property, so derived setter overrides take
        ' part in construction. Since NumTipoLeg_Leg and CodCadDoc_Leg are plain Int16 and Int32
        ' parameters, both nullable fields always end up with a value, for example 0 when Nothing
        ' is passed.
        Me.Codigo_Leg = Codigo_Leg
        Me.TipoLeg_Leg = TipoLeg_Leg
        Me.Descricao_Leg = Descricao_Leg
        Me.Observacao_Leg = Observacao_Leg
        Me.Obrigatorio_Leg = Obrigatorio_Leg
        Me.UsrAlt_Leg = UsrAlt_Leg
        Me.DataAlt_Leg = DataAlt_Leg
        Me.AtInat_Leg = AtInat_Leg
        Me.NumTipoLeg_Leg = NumTipoLeg_Leg
        Me.CodCadDoc_Leg = CodCadDoc_Leg
    End Sub
#End Region

#Region "Propriedades"

    Public Overridable Property Codigo_Leg() As String
        Get
            Return Me._Codigo_Leg
        End Get
        Set(ByVal value As String)
            Me._Codigo_Leg = value
        End Set
    End Property

    Public Overridable Property TipoLeg_Leg() As Byte
        Get
            Return Me._TipoLeg_Leg
        End Get
        Set(ByVal value As Byte)
            Me._TipoLeg_Leg = value
        End Set
    End Property

    Public Overridable Property Descricao_Leg() As String
        Get
            Return Me._Descricao_Leg
        End Get
        Set(ByVal value As String)
            Me._Descricao_Leg = value
        End Set
    End Property

    Public Overridable Property Observacao_Leg() As String
        Get
            Return Me._Observacao_Leg
        End Get
        Set(ByVal value As String)
            Me._Observacao_Leg = value
        End Set
    End Property

    Public Overridable Property Obrigatorio_Leg() As Boolean
        Get
            Return Me._Obrigatorio_Leg
        End Get
        Set(ByVal value As Boolean)
            Me._Obrigatorio_Leg = value
        End Set
    End Property

    Public Overridable Property UsrAlt_Leg() As String
        Get
            Return Me._UsrAlt_Leg
        End Get
        Set(ByVal value As String)
            Me._UsrAlt_Leg = value
        End Set
    End Property

    Public Overridable Property DataAlt_Leg() As Date
        Get
            Return Me._DataAlt_Leg
        End Get
        Set(ByVal value As Date)
            Me._DataAlt_Leg = value
        End Set
    End Property

    Public Overridable Property AtInat_Leg() As Byte
        Get
            Return Me._AtInat_Leg
        End Get
        Set(ByVal value As Byte)
            Me._AtInat_Leg = value
        End Set
    End Property

    Public Overridable Property NumTipoLeg_Leg() As Int16
        Get
            ' Unwraps the nullable field with .Value, which throws InvalidOperationException when
            ' no value has been assigned, for example right after the parameterless constructor.
            Return Me._NumTipoLeg_Leg.Value
        End Get
        Set(ByVal value As Int16)
            ' The Int16 is wrapped into the nullable field. There is no path back to an empty
            ' field once a value is stored.
            Me._NumTipoLeg_Leg = value
        End Set
    End Property

    Public Overridable Property CodCadDoc_Leg() As Int32
        Get
            ' Same unwrapping rule as NumTipoLeg_Leg: a read before any assignment throws instead
            ' of returning 0.
            Return Me._CodCadDoc_Leg.Value
        End Get
        Set(ByVal value As Int32)
            Me._CodCadDoc_Leg = value
        End Set
    End Property
#End Region

#Region "Member Functions"
    ''' <summary>
    ''' Creates the column-name object on the first call for this instance and returns that same
    ''' object afterwards. The Static local of a non-Shared method is per instance.
    ''' </summary>
    Public Function ColumnNames() As _Legislacao.LegislacaoColumnNames
        Static _ColumnNames As _Legislacao.LegislacaoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _Legislacao.LegislacaoColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
