' Carries twelve values for one record in private fields behind Overridable properties. Three
' Int32 numbers are followed by a name, a type Byte, two strings, four more Bytes and a Boolean.
' The full constructor assigns all twelve through their setters, and the empty one leaves them at
' defaults. No field is nullable, so every getter returns a value when unset. ColumnNames lazily
' creates one _RelatorioParametro.RelatorioParametroColumnNames object per instance and reuses it.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.TiposDados

''' -----------------------------------------------------------------------------
''' Project	 : Talledex.UAU.Repositorio
''' Class	 : RelatorioParametroInfo
''' -----------------------------------------------------------------------------

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class RelatorioParametroInfo
    Inherits Info


#Region " Attributes "
    Private _NumEtc_relp As Int32

    Private _NumCons_relp As Int32

    Private _NumEcg_relp As Int32

    ''' <summary>
    ''' Stored unchanged; Nothing remains Nothing.
    ''' </summary>
    Private _Parametro_relp As String

    ''' <summary>
    ''' Byte, so 0 to 255 only; it reads as 0 until set.
    ''' </summary>
    Private _Tipo_relp As Byte

    Private _Descr_relp As String

    ''' <summary>
    ''' Kept as a String whatever Tipo_relp says; no conversion or check against the type happens
    ''' here.
    ''' </summary>
    Private _ValorDef_relp As String

    Private _IntExtCons_relp As Byte

    Private _IntExtEstrut_relp As Byte

    ''' <summary>
    ''' Byte rather than Boolean, so values other than 0 and 1 can be stored; the same holds for
    ''' _Restrito_relp.
    ''' </summary>
    Private _ConsParam_relp As Byte

    Private _Restrito_relp As Byte

    ''' <summary>
    ''' Plain Boolean, so an object that was never filled reports False.
    ''' </summary>
    Private _MultiSelecao_relp As Boolean

#End Region


#Region " Constructors "

    ''' <summary>
    ''' Leaves the integers and Bytes at 0, the three strings at Nothing and _MultiSelecao_relp at
    ''' False.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Passes each of the twelve arguments through its Overridable property in parameter order, so
    ''' derived setters can intercept values during construction.
    ''' </summary>
    Public Sub New(ByVal NumEtc_relp As Int32, ByVal NumCons_relp As Int32, ByVal NumEcg_relp As Int32, ByVal Parametro_relp As String, ByVal Tipo_relp As Byte, ByVal Descr_relp As String, ByVal ValorDef_relp As String, ByVal IntExtCons_relp As Byte, ByVal IntExtEstrut_relp As Byte, ByVal ConsParam_relp As Byte, ByVal Restrito_relp As Byte, ByVal MultiSelecao_relp As Boolean)
        Me.NumEtc_relp = NumEtc_relp
        Me.NumCons_relp = NumCons_relp
        Me.NumEcg_relp = NumEcg_relp
        Me.Parametro_relp = Parametro_relp
        Me.Tipo_relp = Tipo_relp
        Me.Descr_relp = Descr_relp
        Me.ValorDef_relp = ValorDef_relp
        Me.IntExtCons_relp = IntExtCons_relp
        Me.IntExtEstrut_relp = IntExtEstrut_relp
        Me.ConsParam_relp = ConsParam_relp
        Me.Restrito_relp = Restrito_relp
        Me.MultiSelecao_relp = MultiSelecao_relp
    End Sub

#End Region


#Region " Properties "

    Public Overridable Property NumEtc_relp() As Int32
        Get
            Return Me._NumEtc_relp
        End Get
        Set(ByVal Value As Int32)
            Me._NumEtc_relp = Value
        End Set
    End Property

    Public Overridable Property NumCons_relp() As Int32
        Get
            Return Me._NumCons_relp
        End Get
        Set(ByVal Value As Int32)
            Me._NumCons_relp = Value
        End Set
    End Property

    Public Overridable Property NumEcg_relp() As Int32
        Get
            Return Me._NumEcg_relp
        End Get
        Set(ByVal Value As Int32)
            Me._NumEcg_relp = Value
        End Set
    End Property

    Public Overridable Property Parametro_relp() As String
        Get
            Return Me._Parametro_relp
        End Get
        Set(ByVal Value As String)
            Me._Parametro_relp = Value
        End Set
    End Property

    Public Overridable Property Tipo_relp() As Byte
        Get
            Return Me._Tipo_relp
        End Get
        Set(ByVal Value As Byte)
            Me._Tipo_relp = Value
        End Set
    End Property

    Public Overridable Property Descr_relp() As String
        Get
            Return Me._Descr_relp
        End Get
        Set(ByVal Value As String)
            Me._Descr_relp = Value
        End Set
    End Property

    Public Overridable Property ValorDef_relp() As String
        Get
            Return Me._ValorDef_relp
        End Get
        Set(ByVal Value As String)
            Me._ValorDef_relp = Value
        End Set
    End Property

    Public Overridable Property IntExtCons_relp() As Byte
        Get
            Return Me._IntExtCons_relp
        End Get
        Set(ByVal Value As Byte)
            Me._IntExtCons_relp = Value
        End Set
    End Property

    Public Overridable Property IntExtEstrut_relp() As Byte
        Get
            Return Me._IntExtEstrut_relp
        End Get
        Set(ByVal Value As Byte)
            Me._IntExtEstrut_relp = Value
        End Set
    End Property

    Public Overridable Property ConsParam_relp() As Byte
        Get
            Return Me._ConsParam_relp
        End Get
        Set(ByVal Value As Byte)
            Me._ConsParam_relp = Value
        End Set
    End Property

    Public Overridable Property Restrito_relp() As Byte
        Get
            Return Me._Restrito_relp
        End Get
        Set(ByVal Value As Byte)
            Me._Restrito_relp = Value
        End Set
    End Property

    Public Overridable Property MultiSelecao_relp() As Boolean
        Get
            Return Me._MultiSelecao_relp
        End Get
        Set(ByVal Value As Boolean)
            Me._MultiSelecao_relp = Value
        End Set
    End Property

#End Region


#Region " ColumnNames "
    ''' <summary>
    ''' Private by VB's class-level Dim; stays Nothing until ColumnNames first runs.
    ''' </summary>
    Dim cnf As _RelatorioParametro.RelatorioParametroColumnNames

    Public Function ColumnNames() As _RelatorioParametro.RelatorioParametroColumnNames
        ' Creates the object on the first call; later calls on this instance return the same
        ' object.
        If cnf Is Nothing Then
            cnf = New _RelatorioParametro.RelatorioParametroColumnNames()
        End If

        Return cnf
    End Function
#End Region

End Class
