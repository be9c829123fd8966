' Carries one PesJur row as a COM-visible data object whose properties are direct reads and writes
' over private fields. Natureza_pj and OptanteSimples_pj are kept nullable internally but exposed
' as non-nullable, so they have to be set before they are read. ColumnNames supplies a DAL
' column-name helper that is created once per instance and then reused.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes the public members as a generated dual COM interface, so changing their set or
''' order changes what COM clients see.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class PesJurInfo
    Inherits Info

#Region "Atributos"

    ''' <summary>
    ''' Private fields, so derived classes can reach them only through the Overridable properties.
    ''' </summary>
    Private _Cod_pj As Integer
    Private _Contato_pj As String
    Private _Contato2_pj As String
    Private _InsSuframa_pj As String
    ''' <summary>
    ''' Nothing until Natureza_pj is assigned; no range check is applied to the Byte.
    ''' </summary>
    Private _Natureza_pj As Byte?
    Private _OptanteSimples_pj As Boolean?
    Private _ANS_pj As String

#End Region

#Region "Construtores"

    ''' <summary>
    ''' Leaves Cod_pj at 0, the strings at Nothing and both nullable fields at Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Goes through the Overridable setters, so derived overrides run during construction;
    ''' afterwards Natureza_pj and OptanteSimples_pj both hold values.
    ''' </summary>
    Public Sub New(ByVal Cod_pj As Integer, ByVal Contato_pj As String, ByVal Contato2_pj As String, ByVal InsSuframa_pj As String, ByVal Natureza_pj As Byte, ByVal OptanteSimples_pj As Boolean, ByVal ANS_pj As String)
        Me.Cod_pj = Cod_pj
        Me.Contato_pj = Contato_pj
        Me.Contato2_pj = Contato2_pj
        Me.InsSuframa_pj = InsSuframa_pj
        Me.Natureza_pj = Natureza_pj
        Me.OptanteSimples_pj = OptanteSimples_pj
        Me.ANS_pj = ANS_pj
    End Sub
#End Region

#Region "Propriedades"

    Public Overridable Property Cod_pj() As Integer
        Get
            Return _Cod_pj
        End Get
        Set(ByVal Value As Integer)
            _Cod_pj = Value
        End Set
    End Property

    Public Overridable Property Contato_pj() As String
        Get
            Return _Contato_pj
        End Get
        Set(ByVal Value As String)
            _Contato_pj = Value
        End Set
    End Property

    Public Overridable Property Contato2_pj() As String
        Get
            Return _Contato2_pj
        End Get
        Set(ByVal Value As String)
            _Contato2_pj = Value
        End Set
    End Property

    Public Overridable Property InsSuframa_pj() As String
        Get
            Return _InsSuframa_pj
        End Get
        Set(ByVal Value As String)
            _InsSuframa_pj = Value
        End Set
    End Property

    Public Overridable Property Natureza_pj() As Byte
        Get
            Return _Natureza_pj.Value
        End Get
        Set(ByVal Value As Byte)
            _Natureza_pj = Value
        End Set
    End Property

    Public Overridable Property OptanteSimples_pj() As Boolean
        Get
            ' Reads .Value, so a flag that was never assigned throws InvalidOperationException
            ' instead of returning False.
            Return _OptanteSimples_pj.Value
        End Get
        Set(ByVal Value As Boolean)
            _OptanteSimples_pj = Value
        End Set
    End Property

    Public Overridable Property ANS_pj() As String
        Get
            Return _ANS_pj
        End Get
        Set(ByVal Value As String)
            _ANS_pj = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Cached column-name helper, Nothing until the first ColumnNames call.
    ''' </summary>
    Private _columnNames As _PesJur.PesJurColumnNames
    Public Function ColumnNames() As _PesJur.PesJurColumnNames
        ' Built on first use only; later calls return the same instance.
        If (_columnNames Is Nothing) Then
            _columnNames = New _PesJur.PesJurColumnNames()
        End If
        Return _columnNames
    End Function

End Class
