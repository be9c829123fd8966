' Holds one record's values in typed private fields, each exposed through an Overridable property,
' and lazily supplies a column-names object from the _NotasFiscaisEntEndereco types. An object is
' filled in one of two ways: field by field after the empty constructor, or all at once through
' the eleven-argument constructor, which sends every value through the property setters. The
' AutoDual class-interface attribute exposes the public members to COM, so reordering them or
' changing their signatures changes the interface that early-bound COM clients use.
Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' Informações relacionadas a tabela NotasFiscaisEntEndereco
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class NotasFiscaisEntEnderecoInfo

    Inherits Talledex.UAU.DAL.Info


#Region " Properties "

    Private _Empresa_nfee As Int16
    Public Overridable Property Empresa_nfee() As Int16
        Get
            Return _Empresa_nfee
        End Get
        Set(ByVal Value As Int16)
            _Empresa_nfee = Value
        End Set
    End Property

    Private _NumNfe_nfee As Int32
    Public Overridable Property NumNfe_nfee() As Int32
        Get
            Return _NumNfe_nfee
        End Get
        Set(ByVal Value As Int32)
            _NumNfe_nfee = Value
        End Set
    End Property

    Private _Tipo_nfee As Byte
    Public Overridable Property Tipo_nfee() As Byte
        Get
            Return _Tipo_nfee
        End Get
        Set(ByVal Value As Byte)
            _Tipo_nfee = Value
        End Set
    End Property

    ''' <summary>
    ''' The field is Nullable(Of Int32) but the property is Int32. The setter always leaves the
    ''' field holding a value, while the getter's narrowing back to Int32 throws
    ''' InvalidOperationException if the field was never set. For example, New() followed by a read
    ''' of NumBrrLogBrr_nfee throws, but after assigning 0 the same read returns 0. The property has
    ''' no way to put the field back to Nothing.
    ''' </summary>
    Private _NumBrrLogBrr_nfee As Nullable(Of Int32)
    Public Overridable Property NumBrrLogBrr_nfee() As Int32
        Get
            Return _NumBrrLogBrr_nfee
        End Get
        Set(ByVal Value As Int32)
            _NumBrrLogBrr_nfee = Value
        End Set
    End Property

    ''' <summary>
    ''' Same rule as the field above: read it only after an assignment or after the full
    ''' constructor.
    ''' </summary>
    Private _NumLogrLogBrr_nfee As Nullable(Of Int32)
    Public Overridable Property NumLogrLogBrr_nfee() As Int32
        Get
            Return _NumLogrLogBrr_nfee
        End Get
        Set(ByVal Value As Int32)
            _NumLogrLogBrr_nfee = Value
        End Set
    End Property

    Private _NumEnd_nfee As String
    Public Overridable Property NumEnd_nfee() As String
        Get
            Return _NumEnd_nfee
        End Get
        Set(ByVal Value As String)
            _NumEnd_nfee = Value
        End Set
    End Property

    Private _Compl_nfee As String
    Public Overridable Property Compl_nfee() As String
        Get
            Return _Compl_nfee
        End Get
        Set(ByVal Value As String)
            _Compl_nfee = Value
        End Set
    End Property

    Private _CNPJ_Nfee As String
    Public Overridable Property CNPJ_Nfee() As String
        Get
            Return _CNPJ_Nfee
        End Get
        Set(ByVal Value As String)
            _CNPJ_Nfee = Value
        End Set
    End Property

    Private _InscrEst_Nfee As String
    Public Overridable Property InscrEst_Nfee() As String
        Get
            Return _InscrEst_Nfee
        End Get
        Set(ByVal Value As String)
            _InscrEst_Nfee = Value
        End Set
    End Property

    Private _InscrMunic_Nfee As String
    Public Overridable Property InscrMunic_Nfee() As String
        Get
            Return _InscrMunic_Nfee
        End Get
        Set(ByVal Value As String)
            _InscrMunic_Nfee = Value
        End Set
    End Property

    ''' <summary>
    ''' A Nullable(Of Byte) sits behind a Byte property under the same read-after-set rule. The
    ''' non-nullable fields above instead start at 0 or Nothing and read without error.
    ''' </summary>
    Private _TipoPes_Nfee As Nullable(Of Byte)
    Public Overridable Property TipoPes_Nfee() As Byte
        Get
            Return _TipoPes_Nfee
        End Get
        Set(ByVal Value As Byte)
            _TipoPes_Nfee = Value
        End Set
    End Property

#End Region

#Region "Construtores"

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties rather than the fields, so a subclass override of
    ''' a setter runs during construction. Once this constructor finishes, all three nullable fields
    ''' hold values and their getters no longer throw.
    ''' </summary>
    Public Sub New(ByVal Empresa_nfee As Int16, ByVal NumNfe_nfee As Int32, ByVal Tipo_nfee As Byte, ByVal NumBrrLogBrr_nfee As Int32, ByVal NumLogrLogBrr_nfee As Int32, ByVal NumEnd_nfee As String, ByVal Compl_nfee As String, ByVal CNPJ_Nfee As String, ByVal InscrEst_Nfee As String, ByVal InscrMunic_Nfee As String, ByVal TipoPes_Nfee As Byte)
        Me.Empresa_nfee = Empresa_nfee
        Me.NumNfe_nfee = NumNfe_nfee
        Me.Tipo_nfee = Tipo_nfee
        Me.NumBrrLogBrr_nfee = NumBrrLogBrr_nfee
        Me.NumLogrLogBrr_nfee = NumLogrLogBrr_nfee
        Me.NumEnd_nfee = NumEnd_nfee
        Me.Compl_nfee = Compl_nfee
        Me.CNPJ_Nfee = CNPJ_Nfee
        Me.InscrEst_Nfee = InscrEst_Nfee
        Me.InscrMunic_Nfee = InscrMunic_Nfee
        Me.TipoPes_Nfee = TipoPes_Nfee
    End Sub

#End Region

#Region "Métodos públicos"

    ''' <summary>
    ''' Per-object cache. The first ColumnNames call creates the instance, and every later call on
    ''' the same object returns that same reference. A different Info object builds its own.
    ''' </summary>
    Private columnNamesCache As _NotasFiscaisEntEndereco.NotasFiscaisEntEnderecoColumnNames
    Public Function ColumnNames() As _NotasFiscaisEntEndereco.NotasFiscaisEntEnderecoColumnNames
        If columnNamesCache Is Nothing Then columnNamesCache = New _NotasFiscaisEntEndereco.NotasFiscaisEntEnderecoColumnNames
        Return columnNamesCache
    End Function

#End Region

End Class
