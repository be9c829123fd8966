' Carries eleven values for one record in Protected fields behind Overridable properties, with a
' constructor that sets all of them through those properties. Three fields are nullable (the
' process number, the law value and the effect date), but their properties return plain types, so
' reading one that was never assigned throws. Because the fields are Protected, a derived class
' can write them directly without running the setters. ColumnNames lazily creates and caches one
' _Reintegracao.ReintegracaoColumnNames object per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.TiposDados

''' -----------------------------------------------------------------------------
''' Project	 : Talledex.UAU.Repositorio
''' Class	 : ReintegracaoInfo
''' -----------------------------------------------------------------------------

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ReintegracaoInfo
    Inherits Info


#Region " Attributes "
    ''' <summary>
    ''' Protected, so subclasses may change it without passing through NumCapRH_Reint's setter or
    ''' any override of it.
    ''' </summary>
    Protected _NumCapRH_Reint As Int32

    Protected _NumReint_Reint As Int32

    Protected _TipoReintegracao_Reint As Byte

    ''' <summary>
    ''' Nullable Int32 that has no value until NumProcesso_Reint is assigned; an Int32 property
    ''' cannot express its absence.
    ''' </summary>
    Protected _NumProcesso_Reint As Int32?

    Protected _LeiAnistia_Reint As Byte?

    ''' <summary>
    ''' Plain DateTime, so it reads as DateTime.MinValue when never set, unlike _DataEfeito_Reint,
    ''' whose getter throws in that case.
    ''' </summary>
    Protected _DataRetorno_Reint As DateTime

    Protected _DataEfeito_Reint As DateTime?

    ''' <summary>
    ''' Strings are stored exactly as given, Nothing included; nothing here trims or checks their
    ''' length.
    ''' </summary>
    Protected _UsrAlt_Reint As String

    Protected _DataAlt_Reint As DateTime

    Protected _CAPEstorno_Reint As String

    Protected _Observacao_Reint As String

#End Region


#Region " Constructors "

    ''' <summary>
    ''' Leaves the integers at 0, DataRetorno_Reint and DataAlt_Reint at DateTime.MinValue, the
    ''' strings at Nothing and the three nullable fields without a value.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' All three nullable fields receive values here, so every getter works after this constructor;
    ''' the Overridable setters run for each argument in declaration order.
    ''' </summary>
    Public Sub New(ByVal NumCapRH_Reint As Int32, ByVal NumReint_Reint As Int32, ByVal TipoReintegracao_Reint As Byte, ByVal NumProcesso_Reint As Int32, ByVal LeiAnistia_Reint As Byte, ByVal DataRetorno_Reint As DateTime, ByVal DataEfeito_Reint As DateTime, ByVal UsrAlt_Reint As String, ByVal DataAlt_Reint As DateTime, ByVal CAPEstorno_Reint As String, ByVal Observacao_Reint As String)
        Me.NumCapRH_Reint = NumCapRH_Reint
        Me.NumReint_Reint = NumReint_Reint
        Me.TipoReintegracao_Reint = TipoReintegracao_Reint
        Me.NumProcesso_Reint = NumProcesso_Reint
        Me.LeiAnistia_Reint = LeiAnistia_Reint
        Me.DataRetorno_Reint = DataRetorno_Reint
        Me.DataEfeito_Reint = DataEfeito_Reint
        Me.UsrAlt_Reint = UsrAlt_Reint
        Me.DataAlt_Reint = DataAlt_Reint
        Me.CAPEstorno_Reint = CAPEstorno_Reint
        Me.Observacao_Reint = Observacao_Reint
    End Sub

#End Region


#Region " Properties "

    Public Overridable Property NumCapRH_Reint() As Int32
        Get
            Return Me._NumCapRH_Reint
        End Get
        Set(ByVal Value As Int32)
            Me._NumCapRH_Reint = Value
        End Set
    End Property

    Public Overridable Property NumReint_Reint() As Int32
        Get
            Return Me._NumReint_Reint
        End Get
        Set(ByVal Value As Int32)
            Me._NumReint_Reint = Value
        End Set
    End Property

    Public Overridable Property TipoReintegracao_Reint() As Byte
        Get
            Return Me._TipoReintegracao_Reint
        End Get
        Set(ByVal Value As Byte)
            Me._TipoReintegracao_Reint = Value
        End Set
    End Property

    Public Overridable Property NumProcesso_Reint() As Int32
        Get
            ' Throws InvalidOperationException if _NumProcesso_Reint has no value; a 0 that was
            ' explicitly stored is returned normally.
            Return Me._NumProcesso_Reint.Value
        End Get
        Set(ByVal Value As Int32)
            Me._NumProcesso_Reint = Value
        End Set
    End Property

    Public Overridable Property LeiAnistia_Reint() As Byte
        Get
            ' Same rule as NumProcesso_Reint: the Byte must have been assigned first.
            Return Me._LeiAnistia_Reint.Value
        End Get
        Set(ByVal Value As Byte)
            Me._LeiAnistia_Reint = Value
        End Set
    End Property

    Public Overridable Property DataRetorno_Reint() As DateTime
        Get
            Return Me._DataRetorno_Reint
        End Get
        Set(ByVal Value As DateTime)
            Me._DataRetorno_Reint = Value
        End Set
    End Property

    Public Overridable Property DataEfeito_Reint() As DateTime
        Get
            ' Returns the stored date; this property is never DateTime.MinValue by default,
            ' because an unset field throws instead.
            Return Me._DataEfeito_Reint.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._DataEfeito_Reint = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_Reint() As String
        Get
            Return Me._UsrAlt_Reint
        End Get
        Set(ByVal Value As String)
            Me._UsrAlt_Reint = Value
        End Set
    End Property

    Public Overridable Property DataAlt_Reint() As DateTime
        Get
            Return Me._DataAlt_Reint
        End Get
        Set(ByVal Value As DateTime)
            Me._DataAlt_Reint = Value
        End Set
    End Property

    Public Overridable Property CAPEstorno_Reint() As String
        Get
            Return Me._CAPEstorno_Reint
        End Get
        Set(ByVal Value As String)
            Me._CAPEstorno_Reint = Value
        End Set
    End Property

    Public Overridable Property Observacao_Reint() As String
        Get
            Return Me._Observacao_Reint
        End Get
        Set(ByVal Value As String)
            Me._Observacao_Reint = Value
        End Set
    End Property

#End Region


#Region " ColumnNames "
    ''' <summary>
    ''' Private by VB's class-level Dim; holds the cached column-names object once built.
    ''' </summary>
    Dim cmz As _Reintegracao.ReintegracaoColumnNames

    Public Function ColumnNames() As _Reintegracao.ReintegracaoColumnNames
        ' The first call creates the object and later calls reuse it; the check uses no lock.
        If cmz Is Nothing Then
            cmz = New _Reintegracao.ReintegracaoColumnNames()
        End If

        Return cmz
    End Function
#End Region


End Class
