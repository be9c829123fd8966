' Holds one row of seven typed values as a data object derived from UAU.DAL.Info. It is filled
' either one property at a time after the parameterless constructor or all at once through the
' seven-argument constructor. Each value sits in a protected field behind an overridable property
' with a plain get and set, and ColumnNames hands out one cached column-name object per instance.
' The attachment count alone is a nullable byte, so it has no value until something assigns it.
Imports System
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members, so reordering,
''' renaming or removing properties changes what early-bound COM clients see.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CessaoRecebiveisGrupoCobrancaInfo

    Inherits UAU.DAL.Info
    Protected _Id_crgc As Int32
    Protected _Descricao_crgc As String
    Protected _Comprador_crgc As Int32
    Protected _UsrCad_crgc As String
    Protected _DataCad_crgc As DateTime
    Protected _Ativo_crgc As Boolean
    Protected _Anexos_crgc As Byte?

    Public Sub New()
    End Sub

    Public Sub New(ByVal Id_crgc As Int32, ByVal Descricao_crgc As String, ByVal Comprador_crgc As Int32, ByVal UsrCad_crgc As String, ByVal DataCad_crgc As DateTime, ByVal Ativo_crgc As Boolean, ByVal Anexos_crgc As Byte)
        Me.Id_crgc = Id_crgc
        Me.Descricao_crgc = Descricao_crgc
        Me.Comprador_crgc = Comprador_crgc
        Me.UsrCad_crgc = UsrCad_crgc
        Me.DataCad_crgc = DataCad_crgc
        Me.Ativo_crgc = Ativo_crgc
        Me.Anexos_crgc = Anexos_crgc
    End Sub

    Public Overridable Property Id_crgc() As Int32
        Get
            Return _Id_crgc
        End Get
        Set(ByVal Value As Int32)
            _Id_crgc = Value
        End Set
    End Property

    Public Overridable Property Descricao_crgc() As String
        Get
            Return _Descricao_crgc
        End Get
        Set(ByVal Value As String)
            _Descricao_crgc = Value
        End Set
    End Property

    Public Overridable Property Comprador_crgc() As Int32
        Get
            Return _Comprador_crgc
        End Get
        Set(ByVal Value As Int32)
            _Comprador_crgc = Value
        End Set
    End Property

    Public Overridable Property UsrCad_crgc() As String
        Get
            Return _UsrCad_crgc
        End Get
        Set(ByVal Value As String)
            _UsrCad_crgc = Value
        End Set
    End Property

    Public Overridable Property DataCad_crgc() As DateTime
        Get
            Return _DataCad_crgc
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_crgc = Value
        End Set
    End Property

    Public Overridable Property Ativo_crgc() As Boolean
        Get
            Return _Ativo_crgc
        End Get
        Set(ByVal Value As Boolean)
            _Ativo_crgc = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter reads .Value, so it throws InvalidOperationException while the field is empty,
    ''' for example right after New() with no assignment. Every set stores a present value, so this
    ''' property can never clear it again.
    ''' </summary>
    Public Overridable Property Anexos_crgc() As Byte
        Get
            Return _Anexos_crgc.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexos_crgc = Value
        End Set
    End Property


    Private _ColumnNames As _CessaoRecebiveisGrupoCobranca.CessaoRecebiveisGrupoCobrancaColumnNames
    Public Function ColumnNames() As _CessaoRecebiveisGrupoCobranca.CessaoRecebiveisGrupoCobrancaColumnNames

        ' Built on the first call and kept in _ColumnNames, so later calls on this instance return
        ' that same object, while each instance builds its own.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _CessaoRecebiveisGrupoCobranca.CessaoRecebiveisGrupoCobrancaColumnNames
        End If

        Return _ColumnNames
    End Function
End Class
