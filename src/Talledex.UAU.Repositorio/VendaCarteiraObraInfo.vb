' Holds one record of the VendaCarteiraObra column set on top of Info, following the same pattern
' as the other Info classes here. It has Protected fields, Overridable pass-through properties, a
' full constructor that assigns through those properties, and a lazily cached column-names object.
' Only PadraoCobranca_vco is backed by a Nullable, so it is the one property that throws
' InvalidOperationException when read before it is assigned.
Option Strict On
Option Explicit On 

Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes the public members to COM, so changing or reordering them changes the interface
''' that early-bound COM callers see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VendaCarteiraObraInfo
    Inherits Info

#Region "Atributos Internos"
    Protected _Id_vco As Int32
    Protected _Idvc_vco As Int32
    Protected _Empresa_vco As Int16
    Protected _Obra_vco As String
    Protected _PadraoCobranca_vco As Nullable(Of Int32)
    Protected _UsrCad_vco As String
    Protected _DataCad_vco As Date
#End Region

#Region "Construtores"
    ''' <summary>
    ''' Leaves _PadraoCobranca_vco without a value, so PadraoCobranca_vco must be set before it is
    ''' read.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(ByVal Id_vco As Int32, _
                   ByVal Idvc_vco As Int32, _
                   ByVal Empresa_vco As Int16, _
                   ByVal Obra_vco As String, _
                   ByVal PadraoCobranca_vco As Int32, _
                   ByVal UsrCad_vco As String, _
                   ByVal DataCad_vco As Date)

        MyBase.New()

        ' Assigning through the properties means subclass overrides run during construction.
        ' Because PadraoCobranca_vco is passed as a plain Int32, the nullable field always ends up
        ' with a value.
        Me.Id_vco = Id_vco
        Me.Idvc_vco = Idvc_vco
        Me.Empresa_vco = Empresa_vco
        Me.Obra_vco = Obra_vco
        Me.PadraoCobranca_vco = PadraoCobranca_vco
        Me.UsrCad_vco = UsrCad_vco
        Me.DataCad_vco = DataCad_vco

    End Sub

#End Region

#Region "Interface C# (Properties)"

    Public Overridable Property Id_vco() As Int32
        Get
            Return _Id_vco
        End Get
        Set(ByVal value As Int32)
            _Id_vco = value
        End Set
    End Property

    Public Overridable Property Idvc_vco() As Int32
        Get
            Return _Idvc_vco
        End Get
        Set(ByVal value As Int32)
            _Idvc_vco = value
        End Set
    End Property

    Public Overridable Property Empresa_vco() As Int16
        Get
            Return _Empresa_vco
        End Get
        Set(ByVal value As Int16)
            _Empresa_vco = value
        End Set
    End Property

    Public Overridable Property Obra_vco() As String
        Get
            Return _Obra_vco
        End Get
        Set(ByVal value As String)
            _Obra_vco = value
        End Set
    End Property

    ''' <summary>
    ''' Unwraps the Nullable field. After PadraoCobranca_vco = 5 it returns 5, but on a fresh New()
    ''' instance it throws.
    ''' </summary>
    Public Overridable Property PadraoCobranca_vco() As Int32
        Get
            Return _PadraoCobranca_vco.Value
        End Get
        Set(ByVal value As Int32)
            _PadraoCobranca_vco = value
        End Set
    End Property

    Public Overridable Property UsrCad_vco() As String
        Get
            Return _UsrCad_vco
        End Get
        Set(ByVal value As String)
            _UsrCad_vco = value
        End Set
    End Property

    Public Overridable Property DataCad_vco() As Date
        Get
            Return _DataCad_vco
        End Get
        Set(ByVal value As Date)
            _DataCad_vco = value
        End Set
    End Property

#End Region

#Region "ColumnNames"

    Private cso As _VendaCarteiraObra.VendaCarteiraObraColumnNames
    'Summary:Retorna os nomes das colunas 
    Public Function ColumnNames() As _VendaCarteiraObra.VendaCarteiraObraColumnNames
        ' Created on the first call and reused for every later call on this instance.
        If cso Is Nothing Then cso = New _VendaCarteiraObra.VendaCarteiraObraColumnNames
        Return cso
    End Function

#End Region

End Class
