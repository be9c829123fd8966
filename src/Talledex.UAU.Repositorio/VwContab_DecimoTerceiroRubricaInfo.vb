' Holds one record of the VwContab_DecimoTerceiroRubrica column set as plain data: private fields,
' each read and written through one Overridable property, with no calculation anywhere. The full
' constructor pushes every argument through those properties, so all fields, nullable ones
' included, end up holding a value. After the empty constructor the nullable fields are empty, and
' their getters, which expose plain types, throw until a value is assigned. The nullable fields
' here differ from VwContab_DecimoTerceiroLiquidoInfo, and NumProcPDC is added. ColumnNames
' creates its column-name object on first call and then reuses it for that instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual has COM build a dual interface from the public members, so COM clients can call these
''' properties by early or late binding; any change to the public member list or its order changes
''' that interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VwContab_DecimoTerceiroRubricaInfo
    Inherits Info

#Region " Dados do Objeto "

    ''' <summary>
    ''' Plain value-type fields such as _Liquido always return their current contents, their type's
    ''' default when never assigned.
    ''' </summary>
    Private _Liquido As Int32
    Private _EmpresaLot As Int16
    ''' <summary>
    ''' The three company fields are nullable while their properties expose Int16, so they must be
    ''' assigned before they are read.
    ''' </summary>
    Private _EmpresaContab As Int16?
    Private _EmpresaPagamento As Int16?
    Private _EmpresaProc As Int16?
    ''' <summary>
    ''' Strings are kept and returned as passed, Nothing included, with no validation.
    ''' </summary>
    Private _ObraLot As String
    Private _ObraContab As String
    Private _ObraPagamento As String
    Private _ObraProc As String
    Private _DataFolha As DateTime
    Private _TipoFolha As String
    ''' <summary>
    ''' Valor and Valor_Pag are nullable here, unlike the plain Double fields in the other two
    ''' classes, so an amount that was never set throws on read instead of reading as 0.
    ''' </summary>
    Private _Valor As Double?
    Private _Valor_Pag As Double?
    Private _CAP As String
    Private _Tipo_PD As String
    ''' <summary>
    ''' Retencao_PD and CodProvDesc are plain Boolean and Int16 here, so they read as False and 0
    ''' when unset, where the other two classes throw.
    ''' </summary>
    Private _Retencao_PD As Boolean
    Private _CodProvDesc As Int16
    ''' <summary>
    ''' NumProc and NumProcPDC are both nullable; NumProcPDC appears only in this class and sits
    ''' between NumProc and Cod_pes in the constructor's parameter list.
    ''' </summary>
    Private _NumProc As Int32?
    Private _NumProcPDC As Int32?
    Private _Cod_pes As Int32
    Private _Nome_pes As String
    ''' <summary>
    ''' Byte keeps Reintegrado within 0 through 255, and a wider integer has to be converted before
    ''' it can be passed to the constructor or setter.
    ''' </summary>
    Private _Reintegrado As Byte
    Private _Tipo As String
    Private _Ord As Int32
    Private _DescCap As String
    ''' <summary>
    ''' Every nullable date through _DataRescisao is empty until it is set; _DataFolha above is
    ''' plain and always readable.
    ''' </summary>
    Private _DataPgto As DateTime?
    Private _NumCapRH As Int32
    Private _NumResFer As Int32
    Private _DataAnoAqFerias As DateTime?
    Private _DataRetorno As DateTime?
    Private _NumReintegracao As Int32?
    Private _DataRescisao As DateTime?
    ''' <summary>
    ''' Plain Boolean, so it reads as False until something sets it.
    ''' </summary>
    Private _ContabilizaPagadora_CapEmp As Boolean
    ''' <summary>
    ''' Both trailing integers are nullable and follow the same set-before-read rule.
    ''' </summary>
    Private _Tipo_RatRes As Int32?
    Private _Complementar_Res As Int32?

    ''' <summary>
    ''' Leaves each nullable field empty, so the matching getters throw until the caller assigns
    ''' them through their setters.
    ''' </summary>
    Sub New()
    End Sub

    ''' <summary>
    ''' Takes only non-nullable types, so no argument can mean no value; after this runs, every
    ''' getter returns the passed value.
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
            ByVal NumProcPDC As Int32, _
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
        ' Assigning through the Overridable properties means a derived class's overridden setter
        ' runs during this constructor, before the derived constructor's own body.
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
        ' The setter widens each Double into the Double? field, so these amounts are never left
        ' empty by this constructor.
        Me.Valor = Valor
        Me.Valor_Pag = Valor_Pag
        Me.CAP = CAP
        Me.Tipo_PD = Tipo_PD
        Me.Retencao_PD = Retencao_PD
        Me.CodProvDesc = CodProvDesc
        Me.NumProc = NumProc
        ' NumProcPDC is assigned right after NumProc, matching its place in the parameter list;
        ' swapping two arguments of the same type at a call site would not be caught.
        Me.NumProcPDC = NumProcPDC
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
    ''' Returns _EmpresaContab.Value, so it throws InvalidOperationException while the field is
    ''' empty, for example after the parameterless constructor.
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
            ' EmpresaPagamento and EmpresaProc read their fields the same way and carry the same
            ' rule.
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
    ''' <summary>
    ''' Because _Valor is nullable here, this getter throws when no amount was ever assigned instead
    ''' of yielding 0.
    ''' </summary>
    Public Overridable Property Valor() As Double
        Get
            Return _Valor.Value
        End Get
        Set(ByVal Value As Double)
            _Valor = Value
        End Set
    End Property
    ''' <summary>
    ''' Valor_Pag follows the same rule as Valor.
    ''' </summary>
    Public Overridable Property Valor_Pag() As Double
        Get
            Return _Valor_Pag.Value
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
            ' Returns the plain field directly, so this getter cannot throw and reports False when
            ' never set.
            Return _Retencao_PD
        End Get
        Set(ByVal Value As Boolean)
            _Retencao_PD = Value
        End Set
    End Property
    Public Overridable Property CodProvDesc() As Int16
        Get
            ' Same as Retencao_PD: a plain Int16 field, read as 0 when unset.
            Return _CodProvDesc
        End Get
        Set(ByVal Value As Int16)
            _CodProvDesc = Value
        End Set
    End Property
    Public Overridable Property NumProc() As Int32
        Get
            ' NumProc reads .Value and throws when the field is empty.
            Return _NumProc.Value
        End Get
        Set(ByVal Value As Int32)
            _NumProc = Value
        End Set
    End Property
    Public Overridable Property NumProcPDC() As Int32
        Get
            ' NumProcPDC has the same set-before-read requirement as NumProc.
            Return _NumProcPDC.Value
        End Get
        Set(ByVal Value As Int32)
            _NumProcPDC = Value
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
            ' An empty payment date surfaces as InvalidOperationException, not as a default date.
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
            ' DataAnoAqFerias, DataRetorno and DataRescisao all read .Value and throw while empty.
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
            ' NumReintegracao is the only nullable integer among the numbering fields; NumCapRH
            ' and NumResFer are plain and always readable.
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
            Return _ContabilizaPagadora_CapEmp
        End Get
        Set(ByVal Value As Boolean)
            _ContabilizaPagadora_CapEmp = Value
        End Set
    End Property
    Public Overridable Property Tipo_RatRes() As Int32
        Get
            ' Tipo_RatRes and Complementar_Res both throw if read before they have been assigned.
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
    ''' Gives back a column-name object for this column set, created on the first call and returned
    ''' unchanged after that.
    ''' </summary>
    Public Function ColumnNames() As _VwContab_DecimoTerceiroRubrica.VwContab_DecimoTerceiroRubricaColumnNames
        ' A Static local in an instance method persists per object, so each instance builds and
        ' keeps its own column-name object instead of sharing one across instances.
        Static cache As _VwContab_DecimoTerceiroRubrica.VwContab_DecimoTerceiroRubricaColumnNames

        ' Only the first call on an instance takes this branch; once cache is set, the existing
        ' object is kept.
        If cache Is Nothing Then
            cache = New _VwContab_DecimoTerceiroRubrica.VwContab_DecimoTerceiroRubricaColumnNames
        End If

        ' The same reference comes back on every call made on this instance.
        Return cache
    End Function

End Class
