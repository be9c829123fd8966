Option Explicit On
Option Strict On

''' <summary>
''' AutoDual makes COM generate a dual interface from the public members in declaration order, so
''' late-bound clients call by name and early-bound clients by slot; adding, removing or reordering
''' public members shifts that layout for already-compiled COM callers.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class OrdemCompraInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Fields are Protected, so a derived class can read or write them directly and skip any
    ''' override of the matching property.
    ''' </summary>
    Protected _Empresa_Ocp As Int16
    Protected _Obra_Ocp As String
    Protected _NumeroOC_Ocp As Int32
    ''' <summary>
    ''' From here on, fields declared with ? start as Nothing; the matching getters read .Value,
    ''' which throws InvalidOperationException while the field is Nothing, so after New() each one
    ''' must be set before it is read.
    ''' </summary>
    Protected _CodForn_Ocp As Int32?
    Protected _DataGer_Ocp As DateTime?
    Protected _Usuario_Ocp As String
    Protected _ObsPag_Ocp As String
    Protected _EndPag_Ocp As String
    Protected _ObsEntreg_Ocp As String
    Protected _EndEntr_Ocp As String
    Protected _Contato_Ocp As String
    Protected _Tipo_Ocp As Byte?
    Protected _EmpPaga_Ocp As Int32?
    Protected _EmpFatura_Ocp As Int32?
    Protected _Desc_Ocp As Double?
    Protected _TipoPgto_Ocp As Byte?
    Protected _TemFrete_Ocp As Int32?
    Protected _TipoEndPag_Ocp As Byte?
    Protected _TipoEndEntr_Ocp As Byte?
    Protected _NumCot_Ocp As Int32?
    Protected _Origem_Ocp As Byte?
    Protected _Obs_Ocp As String
    Protected _TransfCusto_Ocp As Byte?
    Protected _Anexos_Ocp As Byte?
    ''' <summary>
    ''' CasaDecQtde and CasaDecPreco, like Empresa and NumeroOC, are plain value fields, so when
    ''' never assigned they read as 0 instead of throwing.
    ''' </summary>
    Protected _CasaDecQtde_Ocp As Byte
    Protected _CasaDecPreco_Ocp As Byte
    Protected _NumAc_Ocp As Int32?
    Protected _StatusEnvio_Ocp As Byte?
    Protected _DataEnvioEmail_Ocp As DateTime?
    Protected _EMailFornecedor_Ocp As String
    Protected _QuemConfReceb_Ocp As String
    Protected _DataConfReceb_Ocp As DateTime?
    Protected _QtdeDiasEntreg_Ocp As Int32?
    Protected _StatusConfForn_Ocp As Byte?
    Protected _ObsConfForn_Ocp As String


    ''' <summary>
    ''' Leaves every field at its default: strings and the ? fields are Nothing, and the plain
    ''' numeric fields are 0. A caller that reads a nullable-backed property such as CodForn_Ocp
    ''' must assign it first.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Every parameter is a non-nullable type, so after this constructor every ? field holds a
    ''' value and no getter throws; this constructor cannot record an absent value for any of them.
    ''' String arguments are stored as given, including Nothing.
    ''' </summary>
    Public Sub New(ByVal [Empresa_Ocp] As Int16, ByVal [Obra_Ocp] As String, ByVal [NumeroOC_Ocp] As Int32, ByVal [CodForn_Ocp] As Int32, ByVal [DataGer_Ocp] As DateTime, ByVal [Usuario_Ocp] As String, ByVal [ObsPag_Ocp] As String, ByVal [EndPag_Ocp] As String, ByVal [ObsEntreg_Ocp] As String, ByVal [EndEntr_Ocp] As String, ByVal [Contato_Ocp] As String, ByVal [Tipo_Ocp] As Byte, ByVal [EmpPaga_Ocp] As Int32, ByVal [EmpFatura_Ocp] As Int32, ByVal [Desc_Ocp] As Double, ByVal [TipoPgto_Ocp] As Byte, ByVal [TemFrete_Ocp] As Int32, ByVal [TipoEndPag_Ocp] As Byte, ByVal [TipoEndEntr_Ocp] As Byte, ByVal [NumCot_Ocp] As Int32, ByVal [Origem_Ocp] As Byte, ByVal [Obs_Ocp] As String, ByVal [TransfCusto_Ocp] As Byte, ByVal [Anexos_Ocp] As Byte, ByVal [CasaDecQtde_Ocp] As Byte, ByVal [CasaDecPreco_Ocp] As Byte, ByVal [NumAc_Ocp] As Int32, ByVal [StatusEnvio_Ocp] As Byte, ByVal [DataEnvioEmail_Ocp] As DateTime, ByVal [EMailFornecedor_Ocp] As String, ByVal [QuemConfReceb_Ocp] As String, ByVal [DataConfReceb_Ocp] As DateTime, ByVal [QtdeDiasEntreg_Ocp] As Int32, ByVal [StatusConfForn_Ocp] As Byte, ByVal [ObsConfForn_Ocp] As String)
        MyBase.New()
        ' Assignments go through the Overridable properties rather than the fields, so a derived
        ' class's override runs here, before that derived class's own constructor body has
        ' executed.
        Me.Empresa_Ocp = [Empresa_Ocp]
        Me.Obra_Ocp = [Obra_Ocp]
        Me.NumeroOC_Ocp = [NumeroOC_Ocp]
        Me.CodForn_Ocp = [CodForn_Ocp]
        Me.DataGer_Ocp = [DataGer_Ocp]
        Me.Usuario_Ocp = [Usuario_Ocp]
        Me.ObsPag_Ocp = [ObsPag_Ocp]
        Me.EndPag_Ocp = [EndPag_Ocp]
        Me.ObsEntreg_Ocp = [ObsEntreg_Ocp]
        Me.EndEntr_Ocp = [EndEntr_Ocp]
        Me.Contato_Ocp = [Contato_Ocp]
        Me.Tipo_Ocp = [Tipo_Ocp]
        Me.EmpPaga_Ocp = [EmpPaga_Ocp]
        Me.EmpFatura_Ocp = [EmpFatura_Ocp]
        Me.Desc_Ocp = [Desc_Ocp]
        Me.TipoPgto_Ocp = [TipoPgto_Ocp]
        Me.TemFrete_Ocp = [TemFrete_Ocp]
        Me.TipoEndPag_Ocp = [TipoEndPag_Ocp]
        Me.TipoEndEntr_Ocp = [TipoEndEntr_Ocp]
        Me.NumCot_Ocp = [NumCot_Ocp]
        Me.Origem_Ocp = [Origem_Ocp]
        Me.Obs_Ocp = [Obs_Ocp]
        Me.TransfCusto_Ocp = [TransfCusto_Ocp]
        Me.Anexos_Ocp = [Anexos_Ocp]
        Me.CasaDecQtde_Ocp = [CasaDecQtde_Ocp]
        Me.CasaDecPreco_Ocp = [CasaDecPreco_Ocp]
        Me.NumAc_Ocp = [NumAc_Ocp]
        Me.StatusEnvio_Ocp = [StatusEnvio_Ocp]
        Me.DataEnvioEmail_Ocp = [DataEnvioEmail_Ocp]
        Me.EMailFornecedor_Ocp = [EMailFornecedor_Ocp]
        Me.QuemConfReceb_Ocp = [QuemConfReceb_Ocp]
        Me.DataConfReceb_Ocp = [DataConfReceb_Ocp]
        Me.QtdeDiasEntreg_Ocp = [QtdeDiasEntreg_Ocp]
        Me.StatusConfForn_Ocp = [StatusConfForn_Ocp]
        Me.ObsConfForn_Ocp = [ObsConfForn_Ocp]
    End Sub

    ''' <summary>
    ''' Empresa_Ocp is Int16, so values are limited to -32768..32767, and under Option Strict On a
    ''' caller holding an Int32 needs an explicit conversion.
    ''' </summary>
    Public Overridable Property Empresa_Ocp() As Int16
        Get
            Return Me._Empresa_Ocp
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_Ocp = Value
        End Set
    End Property

    Public Overridable Property Obra_Ocp() As String
        Get
            Return Me._Obra_Ocp
        End Get
        Set(ByVal Value As String)
            Me._Obra_Ocp = Value
        End Set
    End Property

    Public Overridable Property NumeroOC_Ocp() As Int32
        Get
            Return Me._NumeroOC_Ocp
        End Get
        Set(ByVal Value As Int32)
            Me._NumeroOC_Ocp = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter unwraps the nullable field. On an instance built with New() and never given a
    ''' value it throws InvalidOperationException; after CodForn_Ocp = 42 it returns 42.
    ''' </summary>
    Public Overridable Property CodForn_Ocp() As Int32
        Get
            Return Me._CodForn_Ocp.Value
        End Get
        Set(ByVal Value As Int32)
            ' Assigning an Int32 wraps it in the nullable field and sets HasValue; this setter
            ' cannot put the field back to Nothing.
            Me._CodForn_Ocp = Value
        End Set
    End Property

    Public Overridable Property DataGer_Ocp() As DateTime
        Get
            Return Me._DataGer_Ocp.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._DataGer_Ocp = Value
        End Set
    End Property

    Public Overridable Property Usuario_Ocp() As String
        Get
            Return Me._Usuario_Ocp
        End Get
        Set(ByVal Value As String)
            Me._Usuario_Ocp = Value
        End Set
    End Property

    Public Overridable Property ObsPag_Ocp() As String
        Get
            Return Me._ObsPag_Ocp
        End Get
        Set(ByVal Value As String)
            Me._ObsPag_Ocp = Value
        End Set
    End Property

    Public Overridable Property EndPag_Ocp() As String
        Get
            Return Me._EndPag_Ocp
        End Get
        Set(ByVal Value As String)
            Me._EndPag_Ocp = Value
        End Set
    End Property

    Public Overridable Property ObsEntreg_Ocp() As String
        Get
            Return Me._ObsEntreg_Ocp
        End Get
        Set(ByVal Value As String)
            Me._ObsEntreg_Ocp = Value
        End Set
    End Property

    Public Overridable Property EndEntr_Ocp() As String
        Get
            Return Me._EndEntr_Ocp
        End Get
        Set(ByVal Value As String)
            Me._EndEntr_Ocp = Value
        End Set
    End Property

    Public Overridable Property Contato_Ocp() As String
        Get
            Return Me._Contato_Ocp
        End Get
        Set(ByVal Value As String)
            Me._Contato_Ocp = Value
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed properties such as Tipo_Ocp accept only 0..255. Under Option Strict an Integer
    ''' argument needs CByte, which throws OverflowException outside that range, for example
    ''' CByte(256).
    ''' </summary>
    Public Overridable Property Tipo_Ocp() As Byte
        Get
            Return Me._Tipo_Ocp.Value
        End Get
        Set(ByVal Value As Byte)
            Me._Tipo_Ocp = Value
        End Set
    End Property

    Public Overridable Property EmpPaga_Ocp() As Int32
        Get
            Return Me._EmpPaga_Ocp.Value
        End Get
        Set(ByVal Value As Int32)
            Me._EmpPaga_Ocp = Value
        End Set
    End Property

    Public Overridable Property EmpFatura_Ocp() As Int32
        Get
            Return Me._EmpFatura_Ocp.Value
        End Get
        Set(ByVal Value As Int32)
            Me._EmpFatura_Ocp = Value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same unwrap rule as the other ? fields: reading before any assignment throws,
    ''' while an explicitly stored 0.0 reads back as 0.0. Zero and unset are therefore
    ''' distinguishable only by the exception, not by the returned value.
    ''' </summary>
    Public Overridable Property Desc_Ocp() As Double
        Get
            Return Me._Desc_Ocp.Value
        End Get
        Set(ByVal Value As Double)
            Me._Desc_Ocp = Value
        End Set
    End Property

    Public Overridable Property TipoPgto_Ocp() As Byte
        Get
            Return Me._TipoPgto_Ocp.Value
        End Get
        Set(ByVal Value As Byte)
            Me._TipoPgto_Ocp = Value
        End Set
    End Property

    Public Overridable Property TemFrete_Ocp() As Int32
        Get
            Return Me._TemFrete_Ocp.Value
        End Get
        Set(ByVal Value As Int32)
            Me._TemFrete_Ocp = Value
        End Set
    End Property

    Public Overridable Property TipoEndPag_Ocp() As Byte
        Get
            Return Me._TipoEndPag_Ocp.Value
        End Get
        Set(ByVal Value As Byte)
            Me._TipoEndPag_Ocp = Value
        End Set
    End Property

    Public Overridable Property TipoEndEntr_Ocp() As Byte
        Get
            Return Me._TipoEndEntr_Ocp.Value
        End Get
        Set(ByVal Value As Byte)
            Me._TipoEndEntr_Ocp = Value
        End Set
    End Property

    Public Overridable Property NumCot_Ocp() As Int32
        Get
            Return Me._NumCot_Ocp.Value
        End Get
        Set(ByVal Value As Int32)
            Me._NumCot_Ocp = Value
        End Set
    End Property

    Public Overridable Property Origem_Ocp() As Byte
        Get
            Return Me._Origem_Ocp.Value
        End Get
        Set(ByVal Value As Byte)
            Me._Origem_Ocp = Value
        End Set
    End Property

    Public Overridable Property Obs_Ocp() As String
        Get
            Return Me._Obs_Ocp
        End Get
        Set(ByVal Value As String)
            Me._Obs_Ocp = Value
        End Set
    End Property

    Public Overridable Property TransfCusto_Ocp() As Byte
        Get
            Return Me._TransfCusto_Ocp.Value
        End Get
        Set(ByVal Value As Byte)
            Me._TransfCusto_Ocp = Value
        End Set
    End Property

    Public Overridable Property Anexos_Ocp() As Byte
        Get
            Return Me._Anexos_Ocp.Value
        End Get
        Set(ByVal Value As Byte)
            Me._Anexos_Ocp = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike its nullable-backed neighbours, this property is backed by a plain Byte, so an unset
    ''' value reads as 0 instead of throwing.
    ''' </summary>
    Public Overridable Property CasaDecQtde_Ocp() As Byte
        Get
            Return Me._CasaDecQtde_Ocp
        End Get
        Set(ByVal Value As Byte)
            Me._CasaDecQtde_Ocp = Value
        End Set
    End Property

    Public Overridable Property CasaDecPreco_Ocp() As Byte
        Get
            Return Me._CasaDecPreco_Ocp
        End Get
        Set(ByVal Value As Byte)
            Me._CasaDecPreco_Ocp = Value
        End Set
    End Property

    Public Overridable Property NumAc_Ocp() As Int32
        Get
            Return Me._NumAc_Ocp.Value
        End Get
        Set(ByVal Value As Int32)
            Me._NumAc_Ocp = Value
        End Set
    End Property

    Public Overridable Property StatusEnvio_Ocp() As Byte
        Get
            Return Me._StatusEnvio_Ocp.Value
        End Get
        Set(ByVal Value As Byte)
            Me._StatusEnvio_Ocp = Value
        End Set
    End Property

    ''' <summary>
    ''' DataEnvioEmail_Ocp follows the nullable rule: reading before a date has been stored throws
    ''' rather than returning DateTime.MinValue.
    ''' </summary>
    Public Overridable Property DataEnvioEmail_Ocp() As DateTime
        Get
            Return Me._DataEnvioEmail_Ocp.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._DataEnvioEmail_Ocp = Value
        End Set
    End Property

    Public Overridable Property EMailFornecedor_Ocp() As String
        Get
            Return Me._EMailFornecedor_Ocp
        End Get
        Set(ByVal Value As String)
            Me._EMailFornecedor_Ocp = Value
        End Set
    End Property

    Public Overridable Property QuemConfReceb_Ocp() As String
        Get
            Return Me._QuemConfReceb_Ocp
        End Get
        Set(ByVal Value As String)
            Me._QuemConfReceb_Ocp = Value
        End Set
    End Property

    Public Overridable Property DataConfReceb_Ocp() As DateTime
        Get
            Return Me._DataConfReceb_Ocp.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._DataConfReceb_Ocp = Value
        End Set
    End Property

    Public Overridable Property QtdeDiasEntreg_Ocp() As Int32
        Get
            Return Me._QtdeDiasEntreg_Ocp.Value
        End Get
        Set(ByVal Value As Int32)
            Me._QtdeDiasEntreg_Ocp = Value
        End Set
    End Property

    Public Overridable Property StatusConfForn_Ocp() As Byte
        Get
            Return Me._StatusConfForn_Ocp.Value
        End Get
        Set(ByVal Value As Byte)
            Me._StatusConfForn_Ocp = Value
        End Set
    End Property

    Public Overridable Property ObsConfForn_Ocp() As String
        Get
            Return Me._ObsConfForn_Ocp
        End Get
        Set(ByVal Value As String)
            Me._ObsConfForn_Ocp = Value
        End Set
    End Property

    ''' <summary>
    ''' Cache for the column-name object. It stays Nothing until ColumnNames is first called, and
    ''' because it is private only that function fills it.
    ''' </summary>
    Private _columnNames As _OrdemCompra.OrdemCompraColumnNames

    ''' <summary>
    ''' Creates the object on the first call and returns the same reference afterwards, so
    ''' a.ColumnNames() Is a.ColumnNames() is True. Two different instances each get their own
    ''' object.
    ''' </summary>
    Public Function ColumnNames() As _OrdemCompra.OrdemCompraColumnNames
        If _columnNames Is Nothing Then
            Me._columnNames = New _OrdemCompra.OrdemCompraColumnNames
        End If
        Return Me._columnNames
    End Function

End Class
