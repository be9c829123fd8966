' Holds one row of the VwContab_AdiantamentoRubrica view as a mutable object whose properties
' mirror the view's columns one for one, plus a companion class that hands back each column's name
' as a string. A caller either uses the parameterless constructor and sets properties one at a
' time, or passes all 35 values to the full constructor, which sends each one through its property
' setter. Fourteen backing fields are Nullable while their properties expose plain value types, so
' such a field stays empty until its property is set, and reading it while empty raises
' InvalidOperationException. ColumnNames creates one column-name object per instance on first use
' and returns that same object afterwards, letting code name columns through properties instead of
' literal text.
#Region "using"
Imports Talledex.UAU.DAL
#End Region

#If False Then
''' <summary>
''' Outer holder for the column-name listing; its ClassInterface attribute asks COM interop for a
''' dual class interface generated from the public members.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class _VwContab_AdiantamentoRubrica
    ''' <summary>
    ''' Each property returns the exact text of the matching property name in
    ''' VwContab_AdiantamentoRubricaInfo, so a renamed property in the Info class needs the same
    ''' text change here for the two to keep agreeing.
    ''' </summary>
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
    Public Class VwContab_AdiantamentoRubricaColumnNames
        ''' <summary>
        ''' ComVisible(False) keeps each name property out of the COM class interface even though
        ''' the class is AutoDual, so these names are reachable only from .NET code.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property Liquido() As String
            Get
                Return "Liquido"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property EmpresaLot() As String
            Get
                Return "EmpresaLot"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property EmpresaContab() As String
            Get
                Return "EmpresaContab"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property EmpresaPagamento() As String
            Get
                Return "EmpresaPagamento"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property EmpresaProc() As String
            Get
                Return "EmpresaProc"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property ObraLot() As String
            Get
                Return "ObraLot"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property ObraContab() As String
            Get
                Return "ObraContab"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property ObraPagamento() As String
            Get
                Return "ObraPagamento"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property ObraProc() As String
            Get
                Return "ObraProc"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property DataFolha() As String
            Get
                Return "DataFolha"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property TipoFolha() As String
            Get
                Return "TipoFolha"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property Valor() As String
            Get
                Return "Valor"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property Valor_Pag() As String
            Get
                Return "Valor_Pag"
            End Get
        End Property
        ''' <summary>
        ''' The returned text keeps the property's own casing, as in "CAP" and "Cod_pes", so lookups
        ''' that compare names case-sensitively must use it unchanged.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property CAP() As String
            Get
                Return "CAP"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property Tipo_PD() As String
            Get
                Return "Tipo_PD"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property Retencao_PD() As String
            Get
                Return "Retencao_PD"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property CodProvDesc() As String
            Get
                Return "CodProvDesc"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property NumProc() As String
            Get
                Return "NumProc"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property NumProcPDC() As String
            Get
                Return "NumProcPDC"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property Cod_pes() As String
            Get
                Return "Cod_pes"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property Nome_pes() As String
            Get
                Return "Nome_pes"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property Reintegrado() As String
            Get
                Return "Reintegrado"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property Tipo() As String
            Get
                Return "Tipo"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property Ord() As String
            Get
                Return "Ord"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property DescCap() As String
            Get
                Return "DescCap"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property DataPgto() As String
            Get
                Return "DataPgto"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property NumCapRH() As String
            Get
                Return "NumCapRH"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property NumResFer() As String
            Get
                Return "NumResFer"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property DataAnoAqFerias() As String
            Get
                Return "DataAnoAqFerias"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property DataRetorno() As String
            Get
                Return "DataRetorno"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property NumReintegracao() As String
            Get
                Return "NumReintegracao"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property DataRescisao() As String
            Get
                Return "DataRescisao"
            End Get
        End Property
        ''' <summary>
        ''' The longest name in the list, returned verbatim with its underscore, like Tipo_RatRes
        ''' and Complementar_Res below.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property ContabilizaPagadora_CapEmp() As String
            Get
                Return "ContabilizaPagadora_CapEmp"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property Tipo_RatRes() As String
            Get
                Return "Tipo_RatRes"
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)> Public ReadOnly Property Complementar_Res() As String
            Get
                Return "Complementar_Res"
            End Get
        End Property
    End Class

End Class
#End If

''' <summary>
''' AutoDual exposes a dual class interface to COM clients built from the public members, so all 35
''' Overridable properties and ColumnNames can be reached through late and early binding alike.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VwContab_AdiantamentoRubricaInfo
    Inherits Info

#Region " Construtores "
    ''' <summary>
    ''' Leaves every field at its type default: 0 for the numeric fields, False for the Booleans,
    ''' Nothing for the strings, DateTime.MinValue for DataFolha, and an empty value for each
    ''' Nullable field.
    ''' </summary>
    Public Sub New()
        ' Only the base class's parameterless constructor runs, so nothing in this class is set
        ' before the caller assigns properties.
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Construtor com todos os atributos.
    ''' </summary>
    Public Sub New(ByVal Liquido As Int32, ByVal EmpresaLot As Int16, ByVal EmpresaContab As Int16, ByVal EmpresaPagamento As Int16, ByVal EmpresaProc As Int16, ByVal ObraLot As String, ByVal ObraContab As String, ByVal ObraPagamento As String, ByVal ObraProc As String, ByVal DataFolha As DateTime, ByVal TipoFolha As String, ByVal Valor As Double, ByVal Valor_Pag As Double, ByVal CAP As String, ByVal Tipo_PD As String, ByVal Retencao_PD As Boolean, ByVal CodProvDesc As Int16, ByVal NumProc As Int32, ByVal NumProcPDC As Int32, ByVal Cod_pes As Int32, ByVal Nome_pes As String, ByVal Reintegrado As Int32, ByVal Tipo As String, ByVal Ord As Int32, ByVal DescCap As String, ByVal DataPgto As DateTime, ByVal NumCapRH As Int32, ByVal NumResFer As Int32, ByVal DataAnoAqFerias As DateTime, ByVal DataRetorno As DateTime, ByVal NumReintegracao As Int32, ByVal DataRescisao As DateTime, ByVal ContabilizaPagadora_CapEmp As Boolean, ByVal Tipo_RatRes As Int32, ByVal Complementar_Res As Int32)
        ' Calls the same base constructor as the parameterless overload before any property is
        ' assigned.
        MyBase.New()
        ' Each assignment goes through the Overridable property setter rather than the private
        ' field, so a derived class that overrides a setter runs its own code during construction,
        ' before its own constructor body.
        Me.Liquido = Liquido
        Me.EmpresaLot = EmpresaLot
        Me.EmpresaContab = EmpresaContab
        Me.EmpresaPagamento = EmpresaPagamento
        ' After the full constructor every Nullable field holds a value, so reading EmpresaContab,
        ' Valor, DataPgto and the others can no longer throw on an empty field.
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
        Me.Retencao_PD = Retencao_PD
        Me.CodProvDesc = CodProvDesc
        Me.NumProc = NumProc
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
#End Region

#Region " Atributos da tabela 'VwContab_AdiantamentoRubrica' "
    ''' <summary>
    ''' Backing fields come in two kinds: plain value types and strings that read back their
    ''' defaults when never set, and Nullable fields whose properties cannot return an empty state.
    ''' </summary>
    Private _Liquido As Int32
    Private _EmpresaLot As Int16
    ''' <summary>
    ''' EmpresaContab, EmpresaPagamento and EmpresaProc are nullable while EmpresaLot is not, so
    ''' after New() with no arguments EmpresaLot reads 0 but EmpresaContab throws
    ''' InvalidOperationException.
    ''' </summary>
    Private _EmpresaContab As Nullable(Of Int16)
    Private _EmpresaPagamento As Nullable(Of Int16)
    Private _EmpresaProc As Nullable(Of Int16)
    Private _ObraLot As String
    Private _ObraContab As String
    Private _ObraPagamento As String
    Private _ObraProc As String
    Private _DataFolha As DateTime
    Private _TipoFolha As String
    ''' <summary>
    ''' Valor and Valor_Pag are both nullable doubles; reading either on a freshly built empty
    ''' instance throws instead of returning 0.0.
    ''' </summary>
    Private _Valor As Nullable(Of Double)
    Private _Valor_Pag As Nullable(Of Double)
    Private _CAP As String
    Private _Tipo_PD As String
    Private _Retencao_PD As Boolean
    Private _CodProvDesc As Int16
    ''' <summary>
    ''' NumProc and NumProcPDC are nullable while Cod_pes, NumCapRH and NumResFer are plain Int32
    ''' fields that read 0 when unset.
    ''' </summary>
    Private _NumProc As Nullable(Of Int32)
    Private _NumProcPDC As Nullable(Of Int32)
    Private _Cod_pes As Int32
    Private _Nome_pes As String
    Private _Reintegrado As Int32
    Private _Tipo As String
    Private _Ord As Int32
    Private _DescCap As String
    ''' <summary>
    ''' DataPgto and the later DataAnoAqFerias, DataRetorno and DataRescisao are nullable dates,
    ''' while DataFolha is a plain DateTime that reads DateTime.MinValue when unset.
    ''' </summary>
    Private _DataPgto As Nullable(Of DateTime)
    Private _NumCapRH As Int32
    Private _NumResFer As Int32
    Private _DataAnoAqFerias As Nullable(Of DateTime)
    Private _DataRetorno As Nullable(Of DateTime)
    Private _NumReintegracao As Nullable(Of Int32)
    Private _DataRescisao As Nullable(Of DateTime)
    ''' <summary>
    ''' Retencao_PD and this field are plain Booleans, so an unset one reads False and cannot be
    ''' told apart from an explicit False.
    ''' </summary>
    Private _ContabilizaPagadora_CapEmp As Boolean
    Private _Tipo_RatRes As Nullable(Of Int32)
    Private _Complementar_Res As Nullable(Of Int32)
#End Region

#Region " Propriedades da tabela 'VwContab_AdiantamentoRubrica' "
    ''' <summary>
    ''' Every property below is a plain pass-through to its field with no checks, so values of any
    ''' range, empty strings and Nothing strings are all stored as given.
    ''' </summary>
    Public Overridable Property Liquido() As Int32
        Get
            Return Me._Liquido
        End Get
        Set(ByVal Value As Int32)
            Me._Liquido = Value
        End Set
    End Property
    Public Overridable Property EmpresaLot() As Int16
        Get
            Return Me._EmpresaLot
        End Get
        Set(ByVal Value As Int16)
            Me._EmpresaLot = Value
        End Set
    End Property
    ''' <summary>
    ''' The property type is Int16 while the field is Nullable(Of Int16), so a reader can never see
    ''' the empty state; it either gets a number or an exception.
    ''' </summary>
    Public Overridable Property EmpresaContab() As Int16
        Get
            ' Converting the nullable field to Int16 reads its value; when the field is empty this
            ' conversion throws InvalidOperationException.
            Return Me._EmpresaContab
        End Get
        Set(ByVal Value As Int16)
            ' Assigning an Int16 wraps it into the nullable field with HasValue set to True; no
            ' setter can make the field empty again, so once set it stays readable.
            Me._EmpresaContab = Value
        End Set
    End Property
    Public Overridable Property EmpresaPagamento() As Int16
        Get
            Return Me._EmpresaPagamento
        End Get
        Set(ByVal Value As Int16)
            Me._EmpresaPagamento = Value
        End Set
    End Property
    Public Overridable Property EmpresaProc() As Int16
        Get
            Return Me._EmpresaProc
        End Get
        Set(ByVal Value As Int16)
            Me._EmpresaProc = Value
        End Set
    End Property
    Public Overridable Property ObraLot() As String
        Get
            Return Me._ObraLot
        End Get
        Set(ByVal Value As String)
            Me._ObraLot = Value
        End Set
    End Property
    Public Overridable Property ObraContab() As String
        Get
            Return Me._ObraContab
        End Get
        Set(ByVal Value As String)
            Me._ObraContab = Value
        End Set
    End Property
    Public Overridable Property ObraPagamento() As String
        Get
            Return Me._ObraPagamento
        End Get
        Set(ByVal Value As String)
            Me._ObraPagamento = Value
        End Set
    End Property
    Public Overridable Property ObraProc() As String
        Get
            Return Me._ObraProc
        End Get
        Set(ByVal Value As String)
            Me._ObraProc = Value
        End Set
    End Property
    ''' <summary>
    ''' DataFolha has no nullable backing, so an instance built with New() returns DateTime.MinValue
    ''' here instead of throwing.
    ''' </summary>
    Public Overridable Property DataFolha() As DateTime
        Get
            Return Me._DataFolha
        End Get
        Set(ByVal Value As DateTime)
            Me._DataFolha = Value
        End Set
    End Property
    Public Overridable Property TipoFolha() As String
        Get
            Return Me._TipoFolha
        End Get
        Set(ByVal Value As String)
            Me._TipoFolha = Value
        End Set
    End Property
    ''' <summary>
    ''' Getter converts the nullable double; for example after setting Valor = 12.5 this returns
    ''' 12.5, while an instance never given a Valor throws.
    ''' </summary>
    Public Overridable Property Valor() As Double
        Get
            ' Same nullable-to-value conversion as EmpresaContab, with Double in place of Int16.
            Return Me._Valor
        End Get
        Set(ByVal Value As Double)
            Me._Valor = Value
        End Set
    End Property
    Public Overridable Property Valor_Pag() As Double
        Get
            Return Me._Valor_Pag
        End Get
        Set(ByVal Value As Double)
            Me._Valor_Pag = Value
        End Set
    End Property
    Public Overridable Property CAP() As String
        Get
            Return Me._CAP
        End Get
        Set(ByVal Value As String)
            Me._CAP = Value
        End Set
    End Property
    Public Overridable Property Tipo_PD() As String
        Get
            Return Me._Tipo_PD
        End Get
        Set(ByVal Value As String)
            Me._Tipo_PD = Value
        End Set
    End Property
    Public Overridable Property Retencao_PD() As Boolean
        Get
            Return Me._Retencao_PD
        End Get
        Set(ByVal Value As Boolean)
            Me._Retencao_PD = Value
        End Set
    End Property
    Public Overridable Property CodProvDesc() As Int16
        Get
            Return Me._CodProvDesc
        End Get
        Set(ByVal Value As Int16)
            Me._CodProvDesc = Value
        End Set
    End Property
    ''' <summary>
    ''' NumProc and NumProcPDC follow the nullable pattern, whereas the neighbouring Cod_pes and
    ''' Reintegrado read 0 when never assigned.
    ''' </summary>
    Public Overridable Property NumProc() As Int32
        Get
            Return Me._NumProc
        End Get
        Set(ByVal Value As Int32)
            Me._NumProc = Value
        End Set
    End Property
    Public Overridable Property NumProcPDC() As Int32
        Get
            Return Me._NumProcPDC
        End Get
        Set(ByVal Value As Int32)
            Me._NumProcPDC = Value
        End Set
    End Property
    Public Overridable Property Cod_pes() As Int32
        Get
            Return Me._Cod_pes
        End Get
        Set(ByVal Value As Int32)
            Me._Cod_pes = Value
        End Set
    End Property
    Public Overridable Property Nome_pes() As String
        Get
            Return Me._Nome_pes
        End Get
        Set(ByVal Value As String)
            Me._Nome_pes = Value
        End Set
    End Property
    Public Overridable Property Reintegrado() As Int32
        Get
            Return Me._Reintegrado
        End Get
        Set(ByVal Value As Int32)
            Me._Reintegrado = Value
        End Set
    End Property
    Public Overridable Property Tipo() As String
        Get
            Return Me._Tipo
        End Get
        Set(ByVal Value As String)
            Me._Tipo = Value
        End Set
    End Property
    Public Overridable Property Ord() As Int32
        Get
            Return Me._Ord
        End Get
        Set(ByVal Value As Int32)
            Me._Ord = Value
        End Set
    End Property
    Public Overridable Property DescCap() As String
        Get
            Return Me._DescCap
        End Get
        Set(ByVal Value As String)
            Me._DescCap = Value
        End Set
    End Property
    ''' <summary>
    ''' DataPgto throws InvalidOperationException when read while empty, whereas DataFolha above
    ''' returns DateTime.MinValue in the same situation.
    ''' </summary>
    Public Overridable Property DataPgto() As DateTime
        Get
            Return Me._DataPgto
        End Get
        Set(ByVal Value As DateTime)
            Me._DataPgto = Value
        End Set
    End Property
    Public Overridable Property NumCapRH() As Int32
        Get
            Return Me._NumCapRH
        End Get
        Set(ByVal Value As Int32)
            Me._NumCapRH = Value
        End Set
    End Property
    Public Overridable Property NumResFer() As Int32
        Get
            Return Me._NumResFer
        End Get
        Set(ByVal Value As Int32)
            Me._NumResFer = Value
        End Set
    End Property
    ''' <summary>
    ''' Like DataPgto, this nullable date and the following DataRetorno and DataRescisao must be set
    ''' before they are read.
    ''' </summary>
    Public Overridable Property DataAnoAqFerias() As DateTime
        Get
            Return Me._DataAnoAqFerias
        End Get
        Set(ByVal Value As DateTime)
            Me._DataAnoAqFerias = Value
        End Set
    End Property
    Public Overridable Property DataRetorno() As DateTime
        Get
            Return Me._DataRetorno
        End Get
        Set(ByVal Value As DateTime)
            Me._DataRetorno = Value
        End Set
    End Property
    ''' <summary>
    ''' NumReintegracao is nullable; any Int32, zero included, is stored as a present value once
    ''' assigned.
    ''' </summary>
    Public Overridable Property NumReintegracao() As Int32
        Get
            Return Me._NumReintegracao
        End Get
        Set(ByVal Value As Int32)
            Me._NumReintegracao = Value
        End Set
    End Property
    Public Overridable Property DataRescisao() As DateTime
        Get
            Return Me._DataRescisao
        End Get
        Set(ByVal Value As DateTime)
            Me._DataRescisao = Value
        End Set
    End Property
    Public Overridable Property ContabilizaPagadora_CapEmp() As Boolean
        Get
            Return Me._ContabilizaPagadora_CapEmp
        End Get
        Set(ByVal Value As Boolean)
            Me._ContabilizaPagadora_CapEmp = Value
        End Set
    End Property
    ''' <summary>
    ''' The last two properties, Tipo_RatRes and Complementar_Res, are nullable Int32 fields exposed
    ''' as plain Int32 and follow the same read-before-set rule.
    ''' </summary>
    Public Overridable Property Tipo_RatRes() As Int32
        Get
            Return Me._Tipo_RatRes
        End Get
        Set(ByVal Value As Int32)
            Me._Tipo_RatRes = Value
        End Set
    End Property
    Public Overridable Property Complementar_Res() As Int32
        Get
            Return Me._Complementar_Res
        End Get
        Set(ByVal Value As Int32)
            Me._Complementar_Res = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Cache for the column-name object; it is per instance rather than Shared, so each Info object
    ''' builds its own on first use.
    ''' </summary>
    Private cup As _VwContab_AdiantamentoRubrica.VwContab_AdiantamentoRubricaColumnNames

    ''' <summary>
    ''' Returns the cached column-name object, creating it the first time, so repeated calls on one
    ''' instance return the same reference.
    ''' </summary>
    Public Function ColumnNames() As _VwContab_AdiantamentoRubrica.VwContab_AdiantamentoRubricaColumnNames
        ' Lazy creation with no locking: the first call sees Nothing and constructs the object,
        ' and later calls skip straight to the return.
        If cup Is Nothing Then cup = New _VwContab_AdiantamentoRubrica.VwContab_AdiantamentoRubricaColumnNames()
        Return cup
    End Function

End Class
