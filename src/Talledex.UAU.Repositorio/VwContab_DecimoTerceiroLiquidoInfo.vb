' Holds one record of the VwContab_DecimoTerceiroLiquido column set as plain data, with no logic
' beyond storing and returning values. Each private field backs one Overridable property, and the
' full constructor copies every argument in through those properties rather than into the fields
' directly. Several fields are nullable while their properties expose plain value types, so those
' getters work only after something has assigned a value. An object built with the empty
' constructor must therefore be filled property by property before those properties are read.
' ColumnNames lazily builds one column-name object per instance and keeps returning it.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual makes COM generate a dual interface from the class's public members, so COM clients can
''' bind to these properties either early or late; adding, removing or reordering public members
''' changes that interface for any client already bound to it.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VwContab_DecimoTerceiroLiquidoInfo
    Inherits Info

#Region " Dados do Objeto "

    ''' <summary>
    ''' A field declared with a plain value type, like this one, always holds something: zero, False
    ''' or the type's default until assigned, so its getter can never fail.
    ''' </summary>
    Private _Liquido As Int32
    Private _EmpresaLot As Int16
    ''' <summary>
    ''' These three company fields are nullable and start empty, but their properties expose plain
    ''' Int16, so they become readable only once a value has been set.
    ''' </summary>
    Private _EmpresaContab As Int16?
    Private _EmpresaPagamento As Int16?
    Private _EmpresaProc As Int16?
    ''' <summary>
    ''' String fields start as Nothing and are stored and returned exactly as given, including
    ''' Nothing or an empty string, with no trimming or checking.
    ''' </summary>
    Private _ObraLot As String
    Private _ObraContab As String
    Private _ObraPagamento As String
    Private _ObraProc As String
    Private _DataFolha As DateTime
    Private _TipoFolha As String
    ''' <summary>
    ''' Valor and Valor_Pag are plain Double here, so an unset amount reads as 0;
    ''' VwContab_DecimoTerceiroRubricaInfo declares the same two fields as nullable instead.
    ''' </summary>
    Private _Valor As Double
    Private _Valor_Pag As Double
    Private _CAP As String
    Private _Tipo_PD As String
    ''' <summary>
    ''' Retencao_PD and CodProvDesc are nullable here, unlike the plain Boolean and Int16 used for
    ''' them in VwContab_DecimoTerceiroRubricaInfo, so in this class reading either one before
    ''' assignment throws InvalidOperationException.
    ''' </summary>
    Private _Retencao_PD As Boolean?
    Private _CodProvDesc As Int16?
    Private _NumProc As Int32?
    Private _Cod_pes As Int32
    Private _Nome_pes As String
    ''' <summary>
    ''' Byte limits Reintegrado to 0 through 255, and both the constructor and the setter take a
    ''' Byte, so a caller holding a wider integer must convert it first; VwContab_FeriasLiquidoInfo
    ''' uses Int32 for the same field.
    ''' </summary>
    Private _Reintegrado As Byte
    Private _Tipo As String
    Private _Ord As Int32
    Private _DescCap As String
    ''' <summary>
    ''' Each nullable date from here down to _DataRescisao stays empty until it is set, while
    ''' _DataFolha above is a plain DateTime and is always readable.
    ''' </summary>
    Private _DataPgto As DateTime?
    Private _NumCapRH As Int32
    Private _NumResFer As Int32
    Private _DataAnoAqFerias As DateTime?
    Private _DataRetorno As DateTime?
    Private _NumReintegracao As Int32?
    Private _DataRescisao As DateTime?
    Private _ContabilizaPagadora_CapEmp As Boolean
    ''' <summary>
    ''' The last two fields are nullable integers read through Int32 properties and follow the same
    ''' set-before-read rule as the other nullable fields.
    ''' </summary>
    Private _Tipo_RatRes As Int32?
    Private _Complementar_Res As Int32?

    ''' <summary>
    ''' Leaves every field at its default, which means every nullable field is empty; each property
    ''' backed by one must be assigned before it is read.
    ''' </summary>
    Sub New()
    End Sub

    ''' <summary>
    ''' Every parameter is a plain, non-nullable type, so this overload cannot record a missing
    ''' value: after it runs, each nullable field holds whatever was passed, and every getter can be
    ''' read.
    ''' </summary>
    Sub New(ByVal Liquido As Int32, _
            ByVal EmpresaLot As Int16, _
            ByVal EmpresaContab As Int16, _
            ByVal EmpresaPagamento As Int16, _
            ByVal EmpresaProc As Int16, _
            ByVal ObraLot As String, _
            ByVal ObraContab As String, _
            ByVal ObraPagamento As String, _
            ByVal ObraProc As String, _
            ByVal DataFolha As DateTime, _
            ByVal TipoFolha As String, _
            ByVal Valor As Double, _
            ByVal Valor_Pag As Double, _
            ByVal CAP As String, _
            ByVal Tipo_PD As String, _
            ByVal Retencao_PD As Boolean, _
            ByVal CodProvDesc As Int16, _
            ByVal NumProc As Int32, _
            ByVal Cod_pes As Int32, _
            ByVal Nome_pes As String, _
            ByVal Reintegrado As Byte, _
            ByVal Tipo As String, _
            ByVal Ord As Int32, _
            ByVal DescCap As String, _
            ByVal DataPgto As DateTime, _
            ByVal NumCapRH As Int32, _
            ByVal NumResFer As Int32, _
            ByVal DataAnoAqFerias As DateTime, _
            ByVal DataRetorno As DateTime, _
            ByVal NumReintegracao As Int32, _
            ByVal DataRescisao As DateTime, _
            ByVal ContabilizaPagadora_CapEmp As Boolean, _
            ByVal Tipo_RatRes As Int32, _
            ByVal Complementar_Res As Int32)
        ' Assignments go through the Overridable properties rather than the fields, so a derived
        ' class that overrides a setter has that override run here, before its own constructor
        ' body.
        Me.Liquido = Liquido
        Me.EmpresaLot = EmpresaLot
        Me.EmpresaContab = EmpresaContab
        Me.EmpresaPagamento = EmpresaPagamento
        Me.EmpresaProc = EmpresaProc
        Me.ObraLot = ObraLot
        Me.ObraContab = ObraContab
        Me.ObraPagamento = ObraPagamento
        Me.ObraProc = ObraProc
        Me.DataFolha = DataFolha
        Me.TipoFolha = TipoFolha
        Me.Valor = Valor
        Me.Valor_Pag = Valor_Pag
        Me.CAP = CAP
        Me.Tipo_PD = Tipo_PD
        ' The setter converts the Boolean argument to Boolean?, so this constructor never leaves
        ' _Retencao_PD empty.
        Me.Retencao_PD = Retencao_PD
        Me.CodProvDesc = CodProvDesc
        Me.NumProc = NumProc
        Me.Cod_pes = Cod_pes
        Me.Nome_pes = Nome_pes
        Me.Reintegrado = Reintegrado
        Me.Tipo = Tipo
        Me.Ord = Ord
        Me.DescCap = DescCap
        Me.DataPgto = DataPgto
        Me.NumCapRH = NumCapRH
        Me.NumResFer = NumResFer
        Me.DataAnoAqFerias = DataAnoAqFerias
        Me.DataRetorno = DataRetorno
        Me.NumReintegracao = NumReintegracao
        Me.DataRescisao = DataRescisao
        Me.ContabilizaPagadora_CapEmp = ContabilizaPagadora_CapEmp
        Me.Tipo_RatRes = Tipo_RatRes
        Me.Complementar_Res = Complementar_Res
    End Sub

    Public Overridable Property Liquido() As Int32
        Get
            Return _Liquido
        End Get
        Set(ByVal Value As Int32)
            _Liquido = Value
        End Set
    End Property
    Public Overridable Property EmpresaLot() As Int16
        Get
            Return _EmpresaLot
        End Get
        Set(ByVal Value As Int16)
            _EmpresaLot = Value
        End Set
    End Property
    ''' <summary>
    ''' Reads _EmpresaContab.Value, which throws InvalidOperationException while the field is empty,
    ''' as it is after the parameterless constructor until this setter runs.
    ''' </summary>
    Public Overridable Property EmpresaContab() As Int16
        Get
            Return _EmpresaContab.Value
        End Get
        Set(ByVal Value As Int16)
            _EmpresaContab = Value
        End Set
    End Property
    Public Overridable Property EmpresaPagamento() As Int16
        Get
            ' EmpresaPagamento and EmpresaProc follow the same set-before-read rule as
            ' EmpresaContab.
            Return _EmpresaPagamento.Value
        End Get
        Set(ByVal Value As Int16)
            _EmpresaPagamento = Value
        End Set
    End Property
    Public Overridable Property EmpresaProc() As Int16
        Get
            Return _EmpresaProc.Value
        End Get
        Set(ByVal Value As Int16)
            _EmpresaProc = Value
        End Set
    End Property
    ''' <summary>
    ''' The Obra properties wrap plain strings with no nullable field behind them, so unlike the
    ''' Empresa properties above they can be read at any time and may return Nothing.
    ''' </summary>
    Public Overridable Property ObraLot() As String
        Get
            Return _ObraLot
        End Get
        Set(ByVal Value As String)
            _ObraLot = Value
        End Set
    End Property
    Public Overridable Property ObraContab() As String
        Get
            Return _ObraContab
        End Get
        Set(ByVal Value As String)
            _ObraContab = Value
        End Set
    End Property
    Public Overridable Property ObraPagamento() As String
        Get
            Return _ObraPagamento
        End Get
        Set(ByVal Value As String)
            _ObraPagamento = Value
        End Set
    End Property
    Public Overridable Property ObraProc() As String
        Get
            Return _ObraProc
        End Get
        Set(ByVal Value As String)
            _ObraProc = Value
        End Set
    End Property
    Public Overridable Property DataFolha() As DateTime
        Get
            Return _DataFolha
        End Get
        Set(ByVal Value As DateTime)
            _DataFolha = Value
        End Set
    End Property
    Public Overridable Property TipoFolha() As String
        Get
            Return _TipoFolha
        End Get
        Set(ByVal Value As String)
            _TipoFolha = Value
        End Set
    End Property
    Public Overridable Property Valor() As Double
        Get
            Return _Valor
        End Get
        Set(ByVal Value As Double)
            _Valor = Value
        End Set
    End Property
    Public Overridable Property Valor_Pag() As Double
        Get
            Return _Valor_Pag
        End Get
        Set(ByVal Value As Double)
            _Valor_Pag = Value
        End Set
    End Property
    Public Overridable Property CAP() As String
        Get
            Return _CAP
        End Get
        Set(ByVal Value As String)
            _CAP = Value
        End Set
    End Property
    Public Overridable Property Tipo_PD() As String
        Get
            Return _Tipo_PD
        End Get
        Set(ByVal Value As String)
            _Tipo_PD = Value
        End Set
    End Property
    Public Overridable Property Retencao_PD() As Boolean
        Get
            ' Returns the stored flag only once one has been set; while _Retencao_PD is empty this
            ' getter throws InvalidOperationException rather than returning False.
            Return _Retencao_PD.Value
        End Get
        Set(ByVal Value As Boolean)
            _Retencao_PD = Value
        End Set
    End Property
    Public Overridable Property CodProvDesc() As Int16
        Get
            ' CodProvDesc and NumProc work the same way: an empty field makes the getter throw,
            ' and no member here reports whether a value is present.
            Return _CodProvDesc.Value
        End Get
        Set(ByVal Value As Int16)
            _CodProvDesc = Value
        End Set
    End Property
    Public Overridable Property NumProc() As Int32
        Get
            Return _NumProc.Value
        End Get
        Set(ByVal Value As Int32)
            _NumProc = Value
        End Set
    End Property
    Public Overridable Property Cod_pes() As Int32
        Get
            Return _Cod_pes
        End Get
        Set(ByVal Value As Int32)
            _Cod_pes = Value
        End Set
    End Property
    Public Overridable Property Nome_pes() As String
        Get
            Return _Nome_pes
        End Get
        Set(ByVal Value As String)
            _Nome_pes = Value
        End Set
    End Property
    Public Overridable Property Reintegrado() As Byte
        Get
            Return _Reintegrado
        End Get
        Set(ByVal Value As Byte)
            _Reintegrado = Value
        End Set
    End Property
    Public Overridable Property Tipo() As String
        Get
            Return _Tipo
        End Get
        Set(ByVal Value As String)
            _Tipo = Value
        End Set
    End Property
    Public Overridable Property Ord() As Int32
        Get
            Return _Ord
        End Get
        Set(ByVal Value As Int32)
            _Ord = Value
        End Set
    End Property
    Public Overridable Property DescCap() As String
        Get
            Return _DescCap
        End Get
        Set(ByVal Value As String)
            _DescCap = Value
        End Set
    End Property
    Public Overridable Property DataPgto() As DateTime
        Get
            ' An unset payment date is not reported as a default date, because reading .Value on
            ' the empty field throws InvalidOperationException.
            Return _DataPgto.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataPgto = Value
        End Set
    End Property
    Public Overridable Property NumCapRH() As Int32
        Get
            Return _NumCapRH
        End Get
        Set(ByVal Value As Int32)
            _NumCapRH = Value
        End Set
    End Property
    Public Overridable Property NumResFer() As Int32
        Get
            Return _NumResFer
        End Get
        Set(ByVal Value As Int32)
            _NumResFer = Value
        End Set
    End Property
    Public Overridable Property DataAnoAqFerias() As DateTime
        Get
            ' DataAnoAqFerias, DataRetorno and DataRescisao follow the same pattern; in
            ' VwContab_FeriasLiquidoInfo, DataAnoAqFerias is a plain DateTime and never throws.
            Return _DataAnoAqFerias.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataAnoAqFerias = Value
        End Set
    End Property
    Public Overridable Property DataRetorno() As DateTime
        Get
            Return _DataRetorno.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataRetorno = Value
        End Set
    End Property
    Public Overridable Property NumReintegracao() As Int32
        Get
            ' NumReintegracao is nullable, while NumCapRH and NumResFer above are plain Int32, so
            ' this is the only one of the three that can throw on read.
            Return _NumReintegracao.Value
        End Get
        Set(ByVal Value As Int32)
            _NumReintegracao = Value
        End Set
    End Property
    Public Overridable Property DataRescisao() As DateTime
        Get
            Return _DataRescisao.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataRescisao = Value
        End Set
    End Property
    Public Overridable Property ContabilizaPagadora_CapEmp() As Boolean
        Get
            ' Plain Boolean field, so an unset flag simply reads as False.
            Return _ContabilizaPagadora_CapEmp
        End Get
        Set(ByVal Value As Boolean)
            _ContabilizaPagadora_CapEmp = Value
        End Set
    End Property
    Public Overridable Property Tipo_RatRes() As Int32
        Get
            ' Tipo_RatRes and Complementar_Res close the list of nullable-backed getters, and both
            ' throw if read before assignment.
            Return _Tipo_RatRes.Value
        End Get
        Set(ByVal Value As Int32)
            _Tipo_RatRes = Value
        End Set
    End Property
    Public Overridable Property Complementar_Res() As Int32
        Get
            Return _Complementar_Res.Value
        End Get
        Set(ByVal Value As Int32)
            _Complementar_Res = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Returns a column-name object for this record's column set; it is built at most once per
    ''' instance, and the same reference is handed back on every later call.
    ''' </summary>
    Public Function ColumnNames() As _VwContab_DecimoTerceiroLiquido.VwContab_DecimoTerceiroLiquidoColumnNames
        ' A Static local in an instance method keeps its value between calls on the same object,
        ' but each instance gets its own copy, so two records do not share one cache.
        Static cache As _VwContab_DecimoTerceiroLiquido.VwContab_DecimoTerceiroLiquidoColumnNames

        ' The first call on an instance finds cache still Nothing and creates the object; later
        ' calls skip this branch.
        If cache Is Nothing Then
            cache = New _VwContab_DecimoTerceiroLiquido.VwContab_DecimoTerceiroLiquidoColumnNames
        End If

        ' Callers get the cached reference, not a new object, so repeated calls on one instance
        ' return the same object.
        Return cache
    End Function

End Class
