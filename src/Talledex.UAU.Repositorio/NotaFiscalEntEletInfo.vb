' Holds one row of the NotaFiscalEntElet table: twelve Private fields, each read and written
' through an Overridable property with no validation. Values come in one by one after the empty
' constructor, or all together through the twelve-argument constructor, which calls the same
' setters. NumSeqCancelamentoNFe_nfee is the only Nullable column, so it is the one that can be
' absent, and its getter throws while it is. ColumnNames returns a per-instance column-name object
' built on first use.
Imports System


''' <summary>
''' Generates a dual COM class interface from the public members, so COM callers reach these
''' properties and ColumnNames; changing the public member layout changes that interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class NotaFiscalEntEletInfo
    Inherits Talledex.UAU.DAL.Info

    '-- Campos da tabela NotaFiscalEntElet

    Private _Empresa_nfee As Short
    ''' <summary>
    ''' These fields are Private, so a derived class reaches each column only through its
    ''' Overridable property and never through the field.
    ''' </summary>
    Private _NumNfe_nfee As Integer
    Private _ObsCancelamentoNFe_nfee As String
    Private _NaturezaOperacaoNFe_nfee As String
    Private _ObsNFe_nfee As String
    ''' <summary>
    ''' Situacao_nfee and CRT_nfee are Byte, so they hold only 0 to 255; a wider number from a
    ''' caller must be converted before it is passed in.
    ''' </summary>
    Private _Situacao_nfee As Byte
    Private _Protocolo_nfee As String
    Private _CRT_nfee As Byte
    Private _ArquivoXML_nfee As String
    Private _ProtocoloCancelamento_nfee As String
    Private _ArquivoCanceladoXML_nfee As String
    ''' <summary>
    ''' Starts with no value and gains one only through the property setter; since the field is
    ''' Private, only this class can test HasValue on it.
    ''' </summary>
    Private _NumSeqCancelamentoNFe_nfee As Nullable(Of Byte)

    ''' <summary>
    ''' Cache for ColumnNames; Nothing until that function is first called.
    ''' </summary>
    Private mColumnNames As Talledex.UAU.Repositorio._NotaFiscalEntElet.NotaFiscalEntEletColumnNames

    '-- Construtores

    Public Sub New()
        ' Leaves the numeric fields at 0, the strings at Nothing and NumSeqCancelamentoNFe_nfee
        ' with no value.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The last parameter is a plain Byte, so this constructor always leaves
    ''' NumSeqCancelamentoNFe_nfee with a value, 0 included; the String arguments may be Nothing and
    ''' are stored as they come.
    ''' </summary>
    Public Sub New(ByVal Empresa_nfee As Short, ByVal NumNfe_nfee As Integer, ByVal ObsCancelamentoNFe_nfee As String, ByVal NaturezaOperacaoNFe_nfee As String, ByVal ObsNFe_nfee As String, ByVal Situacao_nfee As Byte, ByVal Protocolo_nfee As String, ByVal CRT_nfee As Byte, ByVal ArquivoXML_nfee As String, ByVal ProtocoloCancelamento_nfee As String, ByVal ArquivoCanceladoXML_nfee As String, ByVal NumSeqCancelamentoNFe_nfee As Byte)
        MyBase.New()
        ' Every assignment goes through the Overridable property, so a derived class's setter
        ' override runs here during construction.
        Me.Empresa_nfee = Empresa_nfee
        Me.NumNfe_nfee = NumNfe_nfee
        Me.ObsCancelamentoNFe_nfee = ObsCancelamentoNFe_nfee
        Me.NaturezaOperacaoNFe_nfee = NaturezaOperacaoNFe_nfee
        Me.ObsNFe_nfee = ObsNFe_nfee
        Me.Situacao_nfee = Situacao_nfee
        Me.Protocolo_nfee = Protocolo_nfee
        Me.CRT_nfee = CRT_nfee
        Me.ArquivoXML_nfee = ArquivoXML_nfee
        Me.ProtocoloCancelamento_nfee = ProtocoloCancelamento_nfee
        Me.ArquivoCanceladoXML_nfee = ArquivoCanceladoXML_nfee
        Me.NumSeqCancelamentoNFe_nfee = NumSeqCancelamentoNFe_nfee
    End Sub

    '-- Propriedades

    '
    ' Empresa_nfee (Short)
    ' 
    Public Overridable Property Empresa_nfee() As Short
        Get
            Return _Empresa_nfee
        End Get
        Set(ByVal value As Short)
            _Empresa_nfee = value
        End Set
    End Property

    '
    ' NumNfe_nfee (Integer)
    ' 
    Public Overridable Property NumNfe_nfee() As Integer
        Get
            Return _NumNfe_nfee
        End Get
        Set(ByVal value As Integer)
            _NumNfe_nfee = value
        End Set
    End Property

    '
    ' ObsCancelamentoNFe_nfee (String)
    ' 
    Public Overridable Property ObsCancelamentoNFe_nfee() As String
        Get
            Return _ObsCancelamentoNFe_nfee
        End Get
        Set(ByVal value As String)
            _ObsCancelamentoNFe_nfee = value
        End Set
    End Property

    '
    ' NaturezaOperacaoNFe_nfee (String)
    ' 
    Public Overridable Property NaturezaOperacaoNFe_nfee() As String
        Get
            Return _NaturezaOperacaoNFe_nfee
        End Get
        Set(ByVal value As String)
            _NaturezaOperacaoNFe_nfee = value
        End Set
    End Property

    '
    ' ObsNFe_nfee (String)
    ' 
    Public Overridable Property ObsNFe_nfee() As String
        Get
            Return _ObsNFe_nfee
        End Get
        Set(ByVal value As String)
            _ObsNFe_nfee = value
        End Set
    End Property

    '
    ' Situacao_nfee (Byte)
    ' 
    Public Overridable Property Situacao_nfee() As Byte
        Get
            Return _Situacao_nfee
        End Get
        Set(ByVal value As Byte)
            _Situacao_nfee = value
        End Set
    End Property

    '
    ' Protocolo_nfee (String)
    ' 
    Public Overridable Property Protocolo_nfee() As String
        Get
            Return _Protocolo_nfee
        End Get
        Set(ByVal value As String)
            _Protocolo_nfee = value
        End Set
    End Property

    '
    ' CRT_nfee (Byte)
    ' 
    Public Overridable Property CRT_nfee() As Byte
        Get
            Return _CRT_nfee
        End Get
        Set(ByVal value As Byte)
            _CRT_nfee = value
        End Set
    End Property

    '
    ' ArquivoXML_nfee (String)
    ' 
    Public Overridable Property ArquivoXML_nfee() As String
        Get
            Return _ArquivoXML_nfee
        End Get
        Set(ByVal value As String)
            _ArquivoXML_nfee = value
        End Set
    End Property

    '
    ' ProtocoloCancelamento_nfee (String)
    ' 
    Public Overridable Property ProtocoloCancelamento_nfee() As String
        Get
            Return _ProtocoloCancelamento_nfee
        End Get
        Set(ByVal value As String)
            _ProtocoloCancelamento_nfee = value
        End Set
    End Property

    '
    ' ArquivoCanceladoXML_nfee (String)
    ' 
    Public Overridable Property ArquivoCanceladoXML_nfee() As String
        Get
            Return _ArquivoCanceladoXML_nfee
        End Get
        Set(ByVal value As String)
            _ArquivoCanceladoXML_nfee = value
        End Set
    End Property

    '
    ' NumSeqCancelamentoNFe_nfee (Byte)   Nullable
    ' 
    Public Overridable Property NumSeqCancelamentoNFe_nfee() As Byte
        Get
            ' Throws InvalidOperationException while the field has no value, which is the case
            ' after the empty constructor until the setter has run.
            Return _NumSeqCancelamentoNFe_nfee.Value
        End Get
        Set(ByVal value As Byte)
            ' Each write wraps the value, so HasValue becomes True and cannot be cleared through
            ' this property.
            _NumSeqCancelamentoNFe_nfee = New Nullable(Of Byte)(value)
        End Set
    End Property

    '-- ColumnNames

    Public Function ColumnNames() As Talledex.UAU.Repositorio._NotaFiscalEntElet.NotaFiscalEntEletColumnNames
        ' The first call creates the column-name object; later calls on the same instance return
        ' that cached object.
        If mColumnNames Is Nothing Then
            mColumnNames = New Talledex.UAU.Repositorio._NotaFiscalEntElet.NotaFiscalEntEletColumnNames()
        End If
        Return mColumnNames
    End Function

End Class
