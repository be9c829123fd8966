' Holds one row of ten typed values as a data object derived from UAU.DAL.Info. Values are set one
' property at a time after New() or together through the ten-argument constructor, which routes
' every assignment through the overridable properties. The four Num… numbers after Obra_crgco are
' nullable fields behind non-nullable Int32 properties, so an object built with New() must have
' each of them set before it is read. ColumnNames supplies a lazily built column-name object
' cached per instance.
Imports System
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes every public member to COM through a generated dual interface, so changing the
''' member list changes that interface for early-bound clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CessaoRecebiveisGrupoCobrancaObraInfo

    Inherits UAU.DAL.Info
    Protected _Id_crgco As Int32
    Protected _IdCrgc_crgco As Int32
    Protected _Empresa_crgco As Int16
    Protected _Obra_crgco As String
    ''' <summary>
    ''' This field and the three nullable fields after it start empty. Once a value is stored, only
    ''' code with access to the protected fields, such as a subclass, can make one empty again.
    ''' </summary>
    Protected _NumPcbPix_crgco As Int32?
    Protected _NumPcbAvulso_crgco As Int32?
    Protected _NumPcbRemessa_crgco As Int32?
    Protected _NumTerminal_crgco As Int32?
    Protected _UsrCad_crgco As String
    Protected _DataCad_crgco As DateTime

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Because it assigns through Overridable properties, a subclass override of any setter runs
    ''' here, before the subclass's own constructor body. It also always fills the four nullable
    ''' fields: passing 0 stores a present 0, not an empty value.
    ''' </summary>
    Public Sub New(ByVal Id_crgco As Int32, ByVal IdCrgc_crgco As Int32, ByVal Empresa_crgco As Int16, ByVal Obra_crgco As String, ByVal NumPcbPix_crgco As Int32, ByVal NumPcbAvulso_crgco As Int32, ByVal NumPcbRemessa_crgco As Int32, ByVal NumTerminal_crgco As Int32, ByVal UsrCad_crgco As String, ByVal DataCad_crgco As DateTime)
        Me.Id_crgco = Id_crgco
        Me.IdCrgc_crgco = IdCrgc_crgco
        Me.Empresa_crgco = Empresa_crgco
        Me.Obra_crgco = Obra_crgco
        Me.NumPcbPix_crgco = NumPcbPix_crgco
        Me.NumPcbAvulso_crgco = NumPcbAvulso_crgco
        Me.NumPcbRemessa_crgco = NumPcbRemessa_crgco
        Me.NumTerminal_crgco = NumTerminal_crgco
        Me.UsrCad_crgco = UsrCad_crgco
        Me.DataCad_crgco = DataCad_crgco
    End Sub

    Public Overridable Property Id_crgco() As Int32
        Get
            Return _Id_crgco
        End Get
        Set(ByVal Value As Int32)
            _Id_crgco = Value
        End Set
    End Property

    Public Overridable Property IdCrgc_crgco() As Int32
        Get
            Return _IdCrgc_crgco
        End Get
        Set(ByVal Value As Int32)
            _IdCrgc_crgco = Value
        End Set
    End Property

    Public Overridable Property Empresa_crgco() As Int16
        Get
            Return _Empresa_crgco
        End Get
        Set(ByVal Value As Int16)
            _Empresa_crgco = Value
        End Set
    End Property

    Public Overridable Property Obra_crgco() As String
        Get
            Return _Obra_crgco
        End Get
        Set(ByVal Value As String)
            _Obra_crgco = Value
        End Set
    End Property

    Public Overridable Property NumPcbPix_crgco() As Int32
        Get
            ' Reads .Value, so it throws InvalidOperationException while the field is empty. The
            ' three getters that follow behave the same way.
            Return _NumPcbPix_crgco.Value
        End Get
        Set(ByVal Value As Int32)
            _NumPcbPix_crgco = Value
        End Set
    End Property

    Public Overridable Property NumPcbAvulso_crgco() As Int32
        Get
            Return _NumPcbAvulso_crgco.Value
        End Get
        Set(ByVal Value As Int32)
            _NumPcbAvulso_crgco = Value
        End Set
    End Property

    Public Overridable Property NumPcbRemessa_crgco() As Int32
        Get
            Return _NumPcbRemessa_crgco.Value
        End Get
        Set(ByVal Value As Int32)
            _NumPcbRemessa_crgco = Value
        End Set
    End Property

    Public Overridable Property NumTerminal_crgco() As Int32
        Get
            Return _NumTerminal_crgco.Value
        End Get
        Set(ByVal Value As Int32)
            _NumTerminal_crgco = Value
        End Set
    End Property

    Public Overridable Property UsrCad_crgco() As String
        Get
            Return _UsrCad_crgco
        End Get
        Set(ByVal Value As String)
            _UsrCad_crgco = Value
        End Set
    End Property

    Public Overridable Property DataCad_crgco() As DateTime
        Get
            Return _DataCad_crgco
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_crgco = Value
        End Set
    End Property


    Private _ColumnNames As _CessaoRecebiveisGrupoCobrancaObra.CessaoRecebiveisGrupoCobrancaObraColumnNames
    Public Function ColumnNames() As _CessaoRecebiveisGrupoCobrancaObra.CessaoRecebiveisGrupoCobrancaObraColumnNames

        ' Created on the first call and cached, so every later call on this instance returns the
        ' same column-name object.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _CessaoRecebiveisGrupoCobrancaObra.CessaoRecebiveisGrupoCobrancaObraColumnNames
        End If

        Return _ColumnNames
    End Function
End Class
