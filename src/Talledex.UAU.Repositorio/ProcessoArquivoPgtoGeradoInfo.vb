' Holds one generated payment-file record's values as a plain data object. Each column has a
' private backing field and an overridable property that only reads or writes it, with no
' validation. The object is filled property by property after the empty constructor, or through
' the full constructor, which routes every argument through those properties. Two columns,
' BancoFornecedor_papg and Num_pespix, are nullable underneath but exposed as non-nullable, so
' reading either before it is set throws. ColumnNames returns a per-instance column-name object
' created on first use.
Imports Talledex.UAU.DAL
Imports System
Imports Talledex.UAU.DAL.DALCore

''' <summary>
''' AutoDual has COM generate a dual class interface from the public members, so changing their set
''' or order changes what COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ProcessoArquivoPgtoGeradoInfo
Inherits Info

#Region " Atributos da Tabela "
    ''' <summary>
    ''' The fields are Private, so subclasses can reach them only through the overridable
    ''' properties.
    ''' </summary>
    Private _Num_papg As System.Int32
    Private _Empresa_papg As System.Int16
    Private _Obra_papg As System.String
    Private _NumProc_papg As System.Int32
    Private _NumParc_papg As System.Int16
    Private _NomeArquivoPgto_papg As System.String
    Private _LocalArquivoPgto_papg As System.String
    ''' <summary>
    ''' StatusArquivo_papg is a Byte, so it holds 0 to 255. It defaults to 0 after the empty
    ''' constructor.
    ''' </summary>
    Private _StatusArquivo_papg As System.Byte
    Private _NossoNumero_papg As System.String
    ''' <summary>
    ''' This field is nullable, while _NumeroBancoPgto_papg below is a plain Int16 that defaults to
    ''' 0. Only this one can be without a value.
    ''' </summary>
    Private _BancoFornecedor_papg As System.Int16?
    ''' <summary>
    ''' Agency, account and convention values are kept as strings, so any leading zeros or non-digit
    ''' characters are stored exactly as given.
    ''' </summary>
    Private _AgenciaFornecedor_papg As System.String
    Private _ContaFornecedor_papg As System.String
    Private _NumeroBancoPgto_papg As System.Int16
    Private _ContaCorrentePgto_papg As System.String
    Private _ConvenioPgto_papg As System.String
    Private _NomeArquivoBaixa_papg As System.String
    Private _OcorrenciaPagamento_papg As System.String
    Private _UsrCad_papg As System.String
    ''' <summary>
    ''' DataCad_papg is a plain DateTime, so an unset date reads as DateTime.MinValue rather than as
    ''' missing.
    ''' </summary>
    Private _DataCad_papg As System.DateTime
    ''' <summary>
    ''' The second nullable field. It stays without a value until Num_pespix is assigned.
    ''' </summary>
    Private _Num_pespix As System.Int32?
#End Region

    ''' <summary>
    ''' Leaves numbers at 0, strings Nothing, DataCad_papg at DateTime.MinValue, and both nullable
    ''' fields without a value.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' BancoFornecedor_papg and Num_pespix are taken as non-nullable values. An object built here
    ''' therefore has a value in both fields, and passing 0 stores 0 rather than no value.
    ''' </summary>
    Public Sub New (ByVal Num_papg As System.Int32, _
ByVal Empresa_papg As System.Int16, _
ByVal Obra_papg As System.String, _
ByVal NumProc_papg As System.Int32, _
ByVal NumParc_papg As System.Int16, _
ByVal NomeArquivoPgto_papg As System.String, _
ByVal LocalArquivoPgto_papg As System.String, _
ByVal StatusArquivo_papg As System.Byte, _
ByVal NossoNumero_papg As System.String, _
ByVal BancoFornecedor_papg As System.Int16, _
ByVal AgenciaFornecedor_papg As System.String, _
ByVal ContaFornecedor_papg As System.String, _
ByVal NumeroBancoPgto_papg As System.Int16, _
ByVal ContaCorrentePgto_papg As System.String, _
ByVal ConvenioPgto_papg As System.String, _
ByVal NomeArquivoBaixa_papg As System.String, _
ByVal OcorrenciaPagamento_papg As System.String, _
ByVal UsrCad_papg As System.String, _
ByVal DataCad_papg As System.DateTime, _
ByVal Num_pespix As System.Int32 )
        ' Every argument is assigned through its Overridable property, so an overriding setter in
        ' a subclass runs during this constructor, before the subclass constructor body.
        Me.Num_papg = Num_papg
        Me.Empresa_papg = Empresa_papg
        Me.Obra_papg = Obra_papg
        Me.NumProc_papg = NumProc_papg
        Me.NumParc_papg = NumParc_papg
        Me.NomeArquivoPgto_papg = NomeArquivoPgto_papg
        Me.LocalArquivoPgto_papg = LocalArquivoPgto_papg
        Me.StatusArquivo_papg = StatusArquivo_papg
        Me.NossoNumero_papg = NossoNumero_papg
        Me.BancoFornecedor_papg = BancoFornecedor_papg
        Me.AgenciaFornecedor_papg = AgenciaFornecedor_papg
        Me.ContaFornecedor_papg = ContaFornecedor_papg
        Me.NumeroBancoPgto_papg = NumeroBancoPgto_papg
        Me.ContaCorrentePgto_papg = ContaCorrentePgto_papg
        Me.ConvenioPgto_papg = ConvenioPgto_papg
        Me.NomeArquivoBaixa_papg = NomeArquivoBaixa_papg
        Me.OcorrenciaPagamento_papg = OcorrenciaPagamento_papg
        Me.UsrCad_papg = UsrCad_papg
        Me.DataCad_papg = DataCad_papg
        Me.Num_pespix = Num_pespix
    End Sub

#Region "Propriedades da Tabela "
    Public Overridable Property Num_papg() As System.Int32
     Get
        Return _Num_papg
     End Get
     Set(ByVal value As System.Int32)
        _Num_papg = value
     End Set
    End Property


    Public Overridable Property Empresa_papg() As System.Int16
     Get
        Return _Empresa_papg
     End Get
     Set(ByVal value As System.Int16)
        _Empresa_papg = value
     End Set
    End Property


    Public Overridable Property Obra_papg() As System.String
     Get
        Return _Obra_papg
     End Get
     Set(ByVal value As System.String)
        _Obra_papg = value
     End Set
    End Property


    Public Overridable Property NumProc_papg() As System.Int32
     Get
        Return _NumProc_papg
     End Get
     Set(ByVal value As System.Int32)
        _NumProc_papg = value
     End Set
    End Property


    Public Overridable Property NumParc_papg() As System.Int16
     Get
        Return _NumParc_papg
     End Get
     Set(ByVal value As System.Int16)
        _NumParc_papg = value
     End Set
    End Property


    Public Overridable Property NomeArquivoPgto_papg() As System.String
     Get
        Return _NomeArquivoPgto_papg
     End Get
     Set(ByVal value As System.String)
        _NomeArquivoPgto_papg = value
     End Set
    End Property


    Public Overridable Property LocalArquivoPgto_papg() As System.String
     Get
        Return _LocalArquivoPgto_papg
     End Get
     Set(ByVal value As System.String)
        _LocalArquivoPgto_papg = value
     End Set
    End Property


    Public Overridable Property StatusArquivo_papg() As System.Byte
     Get
        Return _StatusArquivo_papg
     End Get
     Set(ByVal value As System.Byte)
        _StatusArquivo_papg = value
     End Set
    End Property


    Public Overridable Property NossoNumero_papg() As System.String
     Get
        Return _NossoNumero_papg
     End Get
     Set(ByVal value As System.String)
        _NossoNumero_papg = value
     End Set
    End Property


    ''' <summary>
    ''' .Value throws InvalidOperationException if BancoFornecedor_papg was never set, for example
    ''' after the empty constructor. Once set, it cannot be cleared through this property.
    ''' </summary>
    Public Overridable Property BancoFornecedor_papg() As System.Int16
     Get
        Return _BancoFornecedor_papg.Value
     End Get
     Set(ByVal value As System.Int16)
        _BancoFornecedor_papg = value
     End Set
    End Property


    Public Overridable Property AgenciaFornecedor_papg() As System.String
     Get
        Return _AgenciaFornecedor_papg
     End Get
     Set(ByVal value As System.String)
        _AgenciaFornecedor_papg = value
     End Set
    End Property


    Public Overridable Property ContaFornecedor_papg() As System.String
     Get
        Return _ContaFornecedor_papg
     End Get
     Set(ByVal value As System.String)
        _ContaFornecedor_papg = value
     End Set
    End Property


    ''' <summary>
    ''' Unlike BancoFornecedor_papg, this getter never throws. An unset value reads as 0.
    ''' </summary>
    Public Overridable Property NumeroBancoPgto_papg() As System.Int16
     Get
        Return _NumeroBancoPgto_papg
     End Get
     Set(ByVal value As System.Int16)
        _NumeroBancoPgto_papg = value
     End Set
    End Property


    Public Overridable Property ContaCorrentePgto_papg() As System.String
     Get
        Return _ContaCorrentePgto_papg
     End Get
     Set(ByVal value As System.String)
        _ContaCorrentePgto_papg = value
     End Set
    End Property


    Public Overridable Property ConvenioPgto_papg() As System.String
     Get
        Return _ConvenioPgto_papg
     End Get
     Set(ByVal value As System.String)
        _ConvenioPgto_papg = value
     End Set
    End Property


    Public Overridable Property NomeArquivoBaixa_papg() As System.String
     Get
        Return _NomeArquivoBaixa_papg
     End Get
     Set(ByVal value As System.String)
        _NomeArquivoBaixa_papg = value
     End Set
    End Property


    Public Overridable Property OcorrenciaPagamento_papg() As System.String
     Get
        Return _OcorrenciaPagamento_papg
     End Get
     Set(ByVal value As System.String)
        _OcorrenciaPagamento_papg = value
     End Set
    End Property


    Public Overridable Property UsrCad_papg() As System.String
     Get
        Return _UsrCad_papg
     End Get
     Set(ByVal value As System.String)
        _UsrCad_papg = value
     End Set
    End Property


    Public Overridable Property DataCad_papg() As System.DateTime
     Get
        Return _DataCad_papg
     End Get
     Set(ByVal value As System.DateTime)
        _DataCad_papg = value
     End Set
    End Property


    ''' <summary>
    ''' .Value throws InvalidOperationException until Num_pespix has been assigned. Code that reads
    ''' it from a partly filled object must set it first.
    ''' </summary>
    Public Overridable Property Num_pespix() As System.Int32
     Get
        Return _Num_pespix.Value
     End Get
     Set(ByVal value As System.Int32)
        _Num_pespix = value
     End Set
    End Property

#End Region 'Propriedades da Tabela

    ''' <summary>
    ''' Holds the cached column-name object, which stays Nothing until ColumnNames is first called.
    ''' </summary>
    Private _ColumnNames As _ProcessoArquivoPgtoGerado.ProcessoArquivoPgtoGeradoColumnNames

    ''' <summary>
    ''' The first call creates the column-name object, and later calls on the same instance return
    ''' that reference. The Nothing check is not synchronised, so concurrent first calls may each
    ''' create one.
    ''' </summary>
    Public Function ColumnNames() As _ProcessoArquivoPgtoGerado.ProcessoArquivoPgtoGeradoColumnNames
        If (_ColumnNames Is Nothing) Then
            _ColumnNames = New _ProcessoArquivoPgtoGerado.ProcessoArquivoPgtoGeradoColumnNames
        End If
        Return _ColumnNames
    End Function

End Class
