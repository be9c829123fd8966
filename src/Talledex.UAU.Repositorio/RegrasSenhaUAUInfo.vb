' Holds nine values in private fields behind Overridable properties. The fields can be filled one
' by one after the empty constructor, or all at once by the second constructor, which assigns
' through the setters. Five fields are nullable while their properties expose plain Byte or
' Boolean, so each of those must be set before its getter runs. ColumnNames builds a
' _RegrasSenhaUAU.RegrasSenhaUAUColumnNames object on its first call and returns the cached one
' afterwards. AutoDual makes COM clients see a dual interface generated from the public members.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.TiposDados

''' -----------------------------------------------------------------------------
''' Project	 : Talledex.UAU.Repositorio
''' Class	 : RegrasSenhaUAUInfo
''' -----------------------------------------------------------------------------

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class RegrasSenhaUAUInfo
    Inherits Info


#Region " Attributes "
    ''' <summary>
    ''' Plain Byte, so it reads as 0 straight after the empty constructor; only 0 to 255 fit.
    ''' </summary>
    Private _Num_RgrShUau As Byte

    ''' <summary>
    ''' Nullable Byte that has no value until TamanhoMinimo_RgrShUau is set, which is not the same
    ''' as holding 0.
    ''' </summary>
    Private _TamanhoMinimo_RgrShUau As Byte?

    Private _SenhaForte_RgrShUau As Boolean?

    Private _QtdeHistorico_RgrShUau As Byte?

    Private _DiasExpiracao_RgrShUau As Byte?

    Private _InativarUsuario_RgrShUau As Boolean?

    ''' <summary>
    ''' This field, _Num_RgrShUau and the string _DominioAD_RgrShUau are the only ones whose
    ''' properties can be read right after New() without throwing.
    ''' </summary>
    Private _MetodoLogin_RgrShUau As Byte

    Private _DominioAD_RgrShUau As String

    Private _LoginAutomatico_RgrShUau As Boolean?

#End Region


#Region " Constructors "

    ''' <summary>
    ''' Leaves the two plain Bytes at 0, the string at Nothing and the five nullable fields without
    ''' a value.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Every parameter is non-nullable, so afterwards all getters return. Assigning through the
    ''' Overridable properties means a derived class's setter overrides also run here.
    ''' </summary>
    Public Sub New(ByVal Num_RgrShUau As Byte, ByVal TamanhoMinimo_RgrShUau As Byte, ByVal SenhaForte_RgrShUau As Boolean, ByVal QtdeHistorico_RgrShUau As Byte, ByVal DiasExpiracao_RgrShUau As Byte, ByVal InativarUsuario_RgrShUau As Boolean, ByVal MetodoLogin_RgrShUau As Byte, ByVal DominioAD_RgrShUau As String, ByVal LoginAutomatico_RgrShUau As Boolean)
        Me.Num_RgrShUau = Num_RgrShUau
        Me.TamanhoMinimo_RgrShUau = TamanhoMinimo_RgrShUau
        Me.SenhaForte_RgrShUau = SenhaForte_RgrShUau
        Me.QtdeHistorico_RgrShUau = QtdeHistorico_RgrShUau
        Me.DiasExpiracao_RgrShUau = DiasExpiracao_RgrShUau
        Me.InativarUsuario_RgrShUau = InativarUsuario_RgrShUau
        Me.MetodoLogin_RgrShUau = MetodoLogin_RgrShUau
        Me.DominioAD_RgrShUau = DominioAD_RgrShUau
        Me.LoginAutomatico_RgrShUau = LoginAutomatico_RgrShUau
    End Sub

#End Region


#Region " Properties "

    Public Overridable Property Num_RgrShUau() As Byte
        Get
            Return Me._Num_RgrShUau
        End Get
        Set(ByVal Value As Byte)
            Me._Num_RgrShUau = Value
        End Set
    End Property

    Public Overridable Property TamanhoMinimo_RgrShUau() As Byte
        Get
            ' Nullable.Value throws InvalidOperationException when nothing has been stored, for
            ' example after New() with no setter call.
            Return Me._TamanhoMinimo_RgrShUau.Value
        End Get
        Set(ByVal Value As Byte)
            ' The Byte widens to Byte?, so HasValue becomes True and later reads succeed.
            Me._TamanhoMinimo_RgrShUau = Value
        End Set
    End Property

    Public Overridable Property SenhaForte_RgrShUau() As Boolean
        Get
            Return Me._SenhaForte_RgrShUau.Value
        End Get
        Set(ByVal Value As Boolean)
            Me._SenhaForte_RgrShUau = Value
        End Set
    End Property

    Public Overridable Property QtdeHistorico_RgrShUau() As Byte
        Get
            Return Me._QtdeHistorico_RgrShUau.Value
        End Get
        Set(ByVal Value As Byte)
            Me._QtdeHistorico_RgrShUau = Value
        End Set
    End Property

    Public Overridable Property DiasExpiracao_RgrShUau() As Byte
        Get
            Return Me._DiasExpiracao_RgrShUau.Value
        End Get
        Set(ByVal Value As Byte)
            Me._DiasExpiracao_RgrShUau = Value
        End Set
    End Property

    Public Overridable Property InativarUsuario_RgrShUau() As Boolean
        Get
            Return Me._InativarUsuario_RgrShUau.Value
        End Get
        Set(ByVal Value As Boolean)
            Me._InativarUsuario_RgrShUau = Value
        End Set
    End Property

    Public Overridable Property MetodoLogin_RgrShUau() As Byte
        Get
            Return Me._MetodoLogin_RgrShUau
        End Get
        Set(ByVal Value As Byte)
            Me._MetodoLogin_RgrShUau = Value
        End Set
    End Property

    Public Overridable Property DominioAD_RgrShUau() As String
        Get
            Return Me._DominioAD_RgrShUau
        End Get
        Set(ByVal Value As String)
            Me._DominioAD_RgrShUau = Value
        End Set
    End Property

    Public Overridable Property LoginAutomatico_RgrShUau() As Boolean
        Get
            Return Me._LoginAutomatico_RgrShUau.Value
        End Get
        Set(ByVal Value As Boolean)
            Me._LoginAutomatico_RgrShUau = Value
        End Set
    End Property

#End Region


#Region " ColumnNames "
    ''' <summary>
    ''' A class-level Dim is Private; it stays Nothing until ColumnNames first runs.
    ''' </summary>
    Dim cmy As _RegrasSenhaUAU.RegrasSenhaUAUColumnNames

    Public Function ColumnNames() As _RegrasSenhaUAU.RegrasSenhaUAUColumnNames
        ' Builds the object on the first call only; later calls on this instance return the same
        ' object, while each other instance builds its own.
        If cmy Is Nothing Then
            cmy = New _RegrasSenhaUAU.RegrasSenhaUAUColumnNames()
        End If

        Return cmy
    End Function
#End Region


End Class
