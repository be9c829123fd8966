' Carries seven values for one record in private fields behind Overridable properties: three Int32
' numbers, a field-type Byte, a string and two more Bytes. The full constructor passes every value
' through its setter. No field is nullable, so all getters return defaults (0 or Nothing) when
' unset. ColumnNames lazily creates a _RelatorioConfig.RelatorioConfigColumnNames object and
' returns the same one on later calls to this instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.TiposDados

''' -----------------------------------------------------------------------------
''' Project	 : Talledex.UAU.Repositorio
''' Class	 : RelatorioConfigInfo
''' -----------------------------------------------------------------------------

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class RelatorioConfigInfo
    Inherits Info


#Region " Attributes "
    Private _NumEtc_relc As Int32

    Private _NumCons_relc As Int32

    Private _NumEcg_relc As Int32

    ''' <summary>
    ''' Byte, so only 0 to 255 fit; it starts at 0 after New().
    ''' </summary>
    Private _TipoCampo_relc As Byte

    ''' <summary>
    ''' Stored exactly as given, Nothing included; nothing here validates its content.
    ''' </summary>
    Private _Campo_relc As String

    ''' <summary>
    ''' Another Byte starting at 0; this one and _IntExtEstrut_relc are independent, and nothing
    ''' links their values.
    ''' </summary>
    Private _IntExtCons_relc As Byte

    Private _IntExtEstrut_relc As Byte

#End Region


#Region " Constructors "

    ''' <summary>
    ''' All seven fields keep their defaults until their setters are called.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties in parameter order, so subclass setter overrides
    ''' run during construction.
    ''' </summary>
    Public Sub New(ByVal NumEtc_relc As Int32, ByVal NumCons_relc As Int32, ByVal NumEcg_relc As Int32, ByVal TipoCampo_relc As Byte, ByVal Campo_relc As String, ByVal IntExtCons_relc As Byte, ByVal IntExtEstrut_relc As Byte)
        Me.NumEtc_relc = NumEtc_relc
        Me.NumCons_relc = NumCons_relc
        Me.NumEcg_relc = NumEcg_relc
        Me.TipoCampo_relc = TipoCampo_relc
        Me.Campo_relc = Campo_relc
        Me.IntExtCons_relc = IntExtCons_relc
        Me.IntExtEstrut_relc = IntExtEstrut_relc
    End Sub

#End Region


#Region " Properties "

    Public Overridable Property NumEtc_relc() As Int32
        Get
            Return Me._NumEtc_relc
        End Get
        Set(ByVal Value As Int32)
            Me._NumEtc_relc = Value
        End Set
    End Property

    Public Overridable Property NumCons_relc() As Int32
        Get
            Return Me._NumCons_relc
        End Get
        Set(ByVal Value As Int32)
            Me._NumCons_relc = Value
        End Set
    End Property

    Public Overridable Property NumEcg_relc() As Int32
        Get
            Return Me._NumEcg_relc
        End Get
        Set(ByVal Value As Int32)
            Me._NumEcg_relc = Value
        End Set
    End Property

    Public Overridable Property TipoCampo_relc() As Byte
        Get
            Return Me._TipoCampo_relc
        End Get
        Set(ByVal Value As Byte)
            Me._TipoCampo_relc = Value
        End Set
    End Property

    Public Overridable Property Campo_relc() As String
        Get
            Return Me._Campo_relc
        End Get
        Set(ByVal Value As String)
            Me._Campo_relc = Value
        End Set
    End Property

    Public Overridable Property IntExtCons_relc() As Byte
        Get
            Return Me._IntExtCons_relc
        End Get
        Set(ByVal Value As Byte)
            Me._IntExtCons_relc = Value
        End Set
    End Property

    Public Overridable Property IntExtEstrut_relc() As Byte
        Get
            Return Me._IntExtEstrut_relc
        End Get
        Set(ByVal Value As Byte)
            Me._IntExtEstrut_relc = Value
        End Set
    End Property

#End Region


#Region " ColumnNames "
    ''' <summary>
    ''' Private by VB's class-level Dim; caches the column-names object after the first call.
    ''' </summary>
    Dim cne As _RelatorioConfig.RelatorioConfigColumnNames

    Public Function ColumnNames() As _RelatorioConfig.RelatorioConfigColumnNames
        ' Only the first call constructs the object; later calls return the one already stored.
        If cne Is Nothing Then
            cne = New _RelatorioConfig.RelatorioConfigColumnNames()
        End If

        Return cne
    End Function
#End Region

End Class
