' Holds the four field values of one CobrancaPadrao record as a data object derived from Info. All
' four are plain-typed private fields behind overridable properties, so nothing throws on read and
' unset values show as 0 or Nothing. ColumnNames lazily creates and reuses a
' _CobrancaPadrao.CobrancaPadraoColumnNames object.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CobrancaPadraoInfo
Inherits Info

    ''' <summary>
    ''' Routes each argument through its property, so a derived class's setter overrides take effect
    ''' during construction.
    ''' </summary>
    Public Sub New(ByVal Banco_cbp As Short, ByVal TipoCobranca_cbp As Byte, ByVal DescrPadrao_cbp As String, ByVal Status_cbp As Byte)
        Me.Banco_cbp = Banco_cbp
        Me.TipoCobranca_cbp = TipoCobranca_cbp
        Me.DescrPadrao_cbp = DescrPadrao_cbp
        Me.Status_cbp = Status_cbp
    End Sub

    ''' <summary>
    ''' Banco_cbp, TipoCobranca_cbp and Status_cbp read 0 and DescrPadrao_cbp reads Nothing until
    ''' assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
     
    Private _Banco_cbp as short
    Public Overridable Property Banco_cbp As short
        Get
            Return _Banco_cbp
        End Get
        Set
            _Banco_cbp = Value
        End Set
    End Property

    Private _TipoCobranca_cbp as byte
    Public Overridable Property TipoCobranca_cbp As byte
        Get
            Return _TipoCobranca_cbp
        End Get
        Set
            _TipoCobranca_cbp = Value
        End Set
    End Property

    Private _DescrPadrao_cbp as string
    Public Overridable Property DescrPadrao_cbp As string
        Get
            Return _DescrPadrao_cbp
        End Get
        Set
            _DescrPadrao_cbp = Value
        End Set
    End Property

    Private _Status_cbp as byte
    Public Overridable Property Status_cbp As byte
        Get
            Return _Status_cbp
        End Get
        Set
            _Status_cbp = Value
        End Set
    End Property

    Private _ColumnNames As _CobrancaPadrao.CobrancaPadraoColumnNames
    Public Function ColumnNames() As _CobrancaPadrao.CobrancaPadraoColumnNames
        ' One column-names object is created per instance, on first use, and cached afterwards.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _CobrancaPadrao.CobrancaPadraoColumnNames()
        End If
        Return _ColumnNames
    End Function
     
End Class
