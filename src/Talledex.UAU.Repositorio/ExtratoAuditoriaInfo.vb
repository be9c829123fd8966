' Holds one ExtratoAuditoria record as a property bag: each private field has a matching
' Overridable property, and there are two constructors, one empty and one that takes every value
' in field order. Data enters through the full constructor or the setters and leaves through the
' getters. No member computes, validates or links values, so the UAU, Extrato and Dif amounts are
' kept exactly as supplied. Three values sit in Nullable fields, and their getters need a value to
' have been set first. ColumnNames creates an ExtratoAuditoriaColumnNames object on first use and
' then reuses it, holding it on the instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports _ExtratoAuditoria

''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members, so COM clients can
''' call the properties by name or early bound. Adding, removing or reordering members changes that
''' interface's layout, and early-bound clients depend on that layout.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ExtratoAuditoriaInfo
    Inherits Info

    #Region "Atributos"
    ''' <summary>
    ''' Fields back the properties one to one. Before any setter runs, DateTime fields hold
    ''' DateTime.MinValue, numbers hold 0, Booleans hold False and Strings hold Nothing.
    ''' </summary>
    private _DataAud_exa As DateTime
    private _Num_exa As Int32
    ''' <summary>
    ''' Int16 keeps Empresa_exa, and NumeroBanco_exa below it, within -32768 to 32767. Under VB's
    ''' default integer checks, converting a wider value outside that range into it raises
    ''' OverflowException rather than wrapping.
    ''' </summary>
    private _Empresa_exa As Int16
    private _NumeroBanco_exa As Int16
    private _ContaBanco_exa As String
    private _UsrCad_exa As String
    private _DataCad_exa As DateTime
    ''' <summary>
    ''' Status_exa is a Byte, so it holds only 0 to 255. No member here interprets the code.
    ''' </summary>
    private _Status_exa As Byte
    private _ValCredUAU_exa As Double
    private _ValCredExtrato_exa As Double
    ''' <summary>
    ''' ValDifCred_exa is stored as given, not derived from ValCredUAU_exa and ValCredExtrato_exa.
    ''' With 100 and 90 on the two sides, it holds whatever the caller set, and it holds 10 only if
    ''' the caller computed 10.
    ''' </summary>
    private _ValDifCred_exa As Double
    private _ValDebUAU_exa As Double
    private _ValDebExtrato_exa As Double
    private _ValDifDeb_exa As Double
    private _NumeroBancoExtrato_exa As Int16
    private _ContaBancoExtrato_exa As String
    private _CNPJCPFExtrato_exa As String
    ''' <summary>
    ''' Defaults to False, so an instance built with the empty constructor reads
    ''' StatusConciliacao_exa as False rather than as unknown.
    ''' </summary>
    private _StatusConciliacao_exa As Boolean
    private _ValSaldoIniUau_exa As Double
    private _ValCredEletUAU_exa As Double
    private _ValDebEletUAU_exa As Double
    private _ValSaldoFimUau_exa As Double
    private _ValSaldoIniExtrato_exa As Double
    private _ValCredEletExtrato_exa As Double
    private _ValDebEletExtrato_exa As Double
    private _ValSaldoFimExtrato_exa As Double
    ''' <summary>
    ''' The ValDif fields for saldo and electronic movements follow the same rule as ValDifCred_exa.
    ''' Nothing here keeps them equal to any difference between the UAU and Extrato fields above.
    ''' </summary>
    private _ValDifSaldoIni_exa As Double
    private _ValDifCredElet_exa As Double
    private _ValDifDebElet_exa As Double
    private _ValDifSaldoFim_exa As Double
    private _StatusControleFin_exa As Byte
    private _CodigoCmf_exa As String
    private _ObsValidacao_exa As String
    ''' <summary>
    ''' Nullable so the field can be empty. It has no value after the empty constructor, and the
    ''' full constructor always gives it one because that parameter is a plain DateTime.
    ''' </summary>
    private _DataValidacao_exa As Nullable(Of DateTime)
    private _UsrValidou_exa As String
    private _PossuiRetroativo_exa As Boolean
    private _DataExtrato_exa As DateTime
    private _ArquivoExtrato_exa As String
    ''' <summary>
    ''' ValSaldoBloqueado24h_exa and ValSaldoBloqueadoAcima24h_exa are both Nullable(Of Double) and
    ''' start empty under the empty constructor. The setters can fill them, but no member here
    ''' clears them back to empty.
    ''' </summary>
    private _ValSaldoBloqueado24h_exa As Nullable(Of Double)
    private _ValSaldoBloqueadoAcima24h_exa As Nullable(Of Double)
    private _NomeArquivo_exa As String
    private _LocalArquivo_exa As String

    #End Region ' Atributos

    ''' <summary>
    ''' Leaves every field at its default. Set the three Nullable-backed properties before reading
    ''' them, or their getters throw.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Takes one argument per field, in field order, and routes each through its property setter.
    ''' Because the setters are Overridable, an override in a derived class also runs during
    ''' construction.
    ''' </summary>
    Public Sub New ( _
                    ByVal DataAud_exa As DateTime, _
                    ByVal Num_exa As Int32, _
                    ByVal Empresa_exa As Int16, _
                    ByVal NumeroBanco_exa As Int16, _
                    ByVal ContaBanco_exa As String, _
                    ByVal UsrCad_exa As String, _
                    ByVal DataCad_exa As DateTime, _
                    ByVal Status_exa As Byte, _
                    ByVal ValCredUAU_exa As Double, _
                    ByVal ValCredExtrato_exa As Double, _
                    ByVal ValDifCred_exa As Double, _
                    ByVal ValDebUAU_exa As Double, _
                    ByVal ValDebExtrato_exa As Double, _
                    ByVal ValDifDeb_exa As Double, _
                    ByVal NumeroBancoExtrato_exa As Int16, _
                    ByVal ContaBancoExtrato_exa As String, _
                    ByVal CNPJCPFExtrato_exa As String, _
                    ByVal StatusConciliacao_exa As Boolean, _
                    ByVal ValSaldoIniUau_exa As Double, _
                    ByVal ValCredEletUAU_exa As Double, _
                    ByVal ValDebEletUAU_exa As Double, _
                    ByVal ValSaldoFimUau_exa As Double, _
                    ByVal ValSaldoIniExtrato_exa As Double, _
                    ByVal ValCredEletExtrato_exa As Double, _
                    ByVal ValDebEletExtrato_exa As Double, _
                    ByVal ValSaldoFimExtrato_exa As Double, _
                    ByVal ValDifSaldoIni_exa As Double, _
                    ByVal ValDifCredElet_exa As Double, _
                    ByVal ValDifDebElet_exa As Double, _
                    ByVal ValDifSaldoFim_exa As Double, _
                    ByVal StatusControleFin_exa As Byte, _
                    ByVal CodigoCmf_exa As String, _
                    ByVal ObsValidacao_exa As String, _
                    ByVal DataValidacao_exa As DateTime, _
                    ByVal UsrValidou_exa As String, _
                    ByVal PossuiRetroativo_exa As Boolean, _
                    ByVal DataExtrato_exa As DateTime, _
                    ByVal ArquivoExtrato_exa As String, _
                    ByVal ValSaldoBloqueado24h_exa As Double, _
                    ByVal ValSaldoBloqueadoAcima24h_exa As Double, _
                    ByVal NomeArquivo_exa As String, _
                    ByVal LocalArquivo_exa As String _
                    )
        ' Me. selects the property, because the bare name would refer to the parameter of the same
        ' name. Without Me. the parameter would be assigned to itself and the field would stay at
        ' its default.
        Me.DataAud_exa = DataAud_exa
        Me.Num_exa = Num_exa
        Me.Empresa_exa = Empresa_exa
        Me.NumeroBanco_exa = NumeroBanco_exa
        Me.ContaBanco_exa = ContaBanco_exa
        Me.UsrCad_exa = UsrCad_exa
        Me.DataCad_exa = DataCad_exa
        Me.Status_exa = Status_exa
        Me.ValCredUAU_exa = ValCredUAU_exa
        Me.ValCredExtrato_exa = ValCredExtrato_exa
        Me.ValDifCred_exa = ValDifCred_exa
        Me.ValDebUAU_exa = ValDebUAU_exa
        Me.ValDebExtrato_exa = ValDebExtrato_exa
        Me.ValDifDeb_exa = ValDifDeb_exa
        Me.NumeroBancoExtrato_exa = NumeroBancoExtrato_exa
        Me.ContaBancoExtrato_exa = ContaBancoExtrato_exa
        Me.CNPJCPFExtrato_exa = CNPJCPFExtrato_exa
        Me.StatusConciliacao_exa = StatusConciliacao_exa
        Me.ValSaldoIniUau_exa = ValSaldoIniUau_exa
        Me.ValCredEletUAU_exa = ValCredEletUAU_exa
        Me.ValDebEletUAU_exa = ValDebEletUAU_exa
        Me.ValSaldoFimUau_exa = ValSaldoFimUau_exa
        Me.ValSaldoIniExtrato_exa = ValSaldoIniExtrato_exa
        Me.ValCredEletExtrato_exa = ValCredEletExtrato_exa
        Me.ValDebEletExtrato_exa = ValDebEletExtrato_exa
        Me.ValSaldoFimExtrato_exa = ValSaldoFimExtrato_exa
        Me.ValDifSaldoIni_exa = ValDifSaldoIni_exa
        Me.ValDifCredElet_exa = ValDifCredElet_exa
        Me.ValDifDebElet_exa = ValDifDebElet_exa
        Me.ValDifSaldoFim_exa = ValDifSaldoFim_exa
        Me.StatusControleFin_exa = StatusControleFin_exa
        Me.CodigoCmf_exa = CodigoCmf_exa
        Me.ObsValidacao_exa = ObsValidacao_exa
        ' The DateTime argument widens to Nullable(Of DateTime) in the setter. After this line
        ' HasValue is True, even when the caller passed DateTime.MinValue.
        Me.DataValidacao_exa = DataValidacao_exa
        Me.UsrValidou_exa = UsrValidou_exa
        Me.PossuiRetroativo_exa = PossuiRetroativo_exa
        Me.DataExtrato_exa = DataExtrato_exa
        Me.ArquivoExtrato_exa = ArquivoExtrato_exa
        ' The same widening applies here: a passed 0 is stored as a present 0, not as an empty
        ' value, so the getter returns 0 instead of throwing.
        Me.ValSaldoBloqueado24h_exa = ValSaldoBloqueado24h_exa
        Me.ValSaldoBloqueadoAcima24h_exa = ValSaldoBloqueadoAcima24h_exa
        Me.NomeArquivo_exa = NomeArquivo_exa
        Me.LocalArquivo_exa = LocalArquivo_exa

    End Sub

    #Region "Propriedades"
    ''' <summary>
    ''' Each property is a plain get/set over its field with no checks. Overridable lets a subclass
    ''' add logic, and the full constructor will then invoke that logic too.
    ''' </summary>
    Public Overridable Property DataAud_exa As DateTime
        Get
            Return Me._DataAud_exa
        End Get
        Set
            Me._DataAud_exa = Value
        End Set
    End Property

    Public Overridable Property Num_exa As Int32
        Get
            Return Me._Num_exa
        End Get
        Set
            Me._Num_exa = Value
        End Set
    End Property

    Public Overridable Property Empresa_exa As Int16
        Get
            Return Me._Empresa_exa
        End Get
        Set
            Me._Empresa_exa = Value
        End Set
    End Property

    Public Overridable Property NumeroBanco_exa As Int16
        Get
            Return Me._NumeroBanco_exa
        End Get
        Set
            Me._NumeroBanco_exa = Value
        End Set
    End Property

    Public Overridable Property ContaBanco_exa As String
        Get
            Return Me._ContaBanco_exa
        End Get
        Set
            Me._ContaBanco_exa = Value
        End Set
    End Property

    Public Overridable Property UsrCad_exa As String
        Get
            Return Me._UsrCad_exa
        End Get
        Set
            Me._UsrCad_exa = Value
        End Set
    End Property

    Public Overridable Property DataCad_exa As DateTime
        Get
            Return Me._DataCad_exa
        End Get
        Set
            Me._DataCad_exa = Value
        End Set
    End Property

    Public Overridable Property Status_exa As Byte
        Get
            Return Me._Status_exa
        End Get
        Set
            Me._Status_exa = Value
        End Set
    End Property

    Public Overridable Property ValCredUAU_exa As Double
        Get
            Return Me._ValCredUAU_exa
        End Get
        Set
            Me._ValCredUAU_exa = Value
        End Set
    End Property

    Public Overridable Property ValCredExtrato_exa As Double
        Get
            Return Me._ValCredExtrato_exa
        End Get
        Set
            Me._ValCredExtrato_exa = Value
        End Set
    End Property

    Public Overridable Property ValDifCred_exa As Double
        Get
            Return Me._ValDifCred_exa
        End Get
        Set
            Me._ValDifCred_exa = Value
        End Set
    End Property

    Public Overridable Property ValDebUAU_exa As Double
        Get
            Return Me._ValDebUAU_exa
        End Get
        Set
            Me._ValDebUAU_exa = Value
        End Set
    End Property

    Public Overridable Property ValDebExtrato_exa As Double
        Get
            Return Me._ValDebExtrato_exa
        End Get
        Set
            Me._ValDebExtrato_exa = Value
        End Set
    End Property

    Public Overridable Property ValDifDeb_exa As Double
        Get
            Return Me._ValDifDeb_exa
        End Get
        Set
            Me._ValDifDeb_exa = Value
        End Set
    End Property

    Public Overridable Property NumeroBancoExtrato_exa As Int16
        Get
            Return Me._NumeroBancoExtrato_exa
        End Get
        Set
            Me._NumeroBancoExtrato_exa = Value
        End Set
    End Property

    Public Overridable Property ContaBancoExtrato_exa As String
        Get
            Return Me._ContaBancoExtrato_exa
        End Get
        Set
            Me._ContaBancoExtrato_exa = Value
        End Set
    End Property

    Public Overridable Property CNPJCPFExtrato_exa As String
        Get
            Return Me._CNPJCPFExtrato_exa
        End Get
        Set
            Me._CNPJCPFExtrato_exa = Value
        End Set
    End Property

    Public Overridable Property StatusConciliacao_exa As Boolean
        Get
            Return Me._StatusConciliacao_exa
        End Get
        Set
            Me._StatusConciliacao_exa = Value
        End Set
    End Property

    Public Overridable Property ValSaldoIniUau_exa As Double
        Get
            Return Me._ValSaldoIniUau_exa
        End Get
        Set
            Me._ValSaldoIniUau_exa = Value
        End Set
    End Property

    Public Overridable Property ValCredEletUAU_exa As Double
        Get
            Return Me._ValCredEletUAU_exa
        End Get
        Set
            Me._ValCredEletUAU_exa = Value
        End Set
    End Property

    Public Overridable Property ValDebEletUAU_exa As Double
        Get
            Return Me._ValDebEletUAU_exa
        End Get
        Set
            Me._ValDebEletUAU_exa = Value
        End Set
    End Property

    Public Overridable Property ValSaldoFimUau_exa As Double
        Get
            Return Me._ValSaldoFimUau_exa
        End Get
        Set
            Me._ValSaldoFimUau_exa = Value
        End Set
    End Property

    Public Overridable Property ValSaldoIniExtrato_exa As Double
        Get
            Return Me._ValSaldoIniExtrato_exa
        End Get
        Set
            Me._ValSaldoIniExtrato_exa = Value
        End Set
    End Property

    Public Overridable Property ValCredEletExtrato_exa As Double
        Get
            Return Me._ValCredEletExtrato_exa
        End Get
        Set
            Me._ValCredEletExtrato_exa = Value
        End Set
    End Property

    Public Overridable Property ValDebEletExtrato_exa As Double
        Get
            Return Me._ValDebEletExtrato_exa
        End Get
        Set
            Me._ValDebEletExtrato_exa = Value
        End Set
    End Property

    Public Overridable Property ValSaldoFimExtrato_exa As Double
        Get
            Return Me._ValSaldoFimExtrato_exa
        End Get
        Set
            Me._ValSaldoFimExtrato_exa = Value
        End Set
    End Property

    Public Overridable Property ValDifSaldoIni_exa As Double
        Get
            Return Me._ValDifSaldoIni_exa
        End Get
        Set
            Me._ValDifSaldoIni_exa = Value
        End Set
    End Property

    Public Overridable Property ValDifCredElet_exa As Double
        Get
            Return Me._ValDifCredElet_exa
        End Get
        Set
            Me._ValDifCredElet_exa = Value
        End Set
    End Property

    Public Overridable Property ValDifDebElet_exa As Double
        Get
            Return Me._ValDifDebElet_exa
        End Get
        Set
            Me._ValDifDebElet_exa = Value
        End Set
    End Property

    Public Overridable Property ValDifSaldoFim_exa As Double
        Get
            Return Me._ValDifSaldoFim_exa
        End Get
        Set
            Me._ValDifSaldoFim_exa = Value
        End Set
    End Property

    Public Overridable Property StatusControleFin_exa As Byte
        Get
            Return Me._StatusControleFin_exa
        End Get
        Set
            Me._StatusControleFin_exa = Value
        End Set
    End Property

    Public Overridable Property CodigoCmf_exa As String
        Get
            Return Me._CodigoCmf_exa
        End Get
        Set
            Me._CodigoCmf_exa = Value
        End Set
    End Property

    Public Overridable Property ObsValidacao_exa As String
        Get
            Return Me._ObsValidacao_exa
        End Get
        Set
            Me._ObsValidacao_exa = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposed as DateTime over a Nullable field. The getter reads .Value, so reading it on an
    ''' instance from the empty constructor before any set throws InvalidOperationException.
    ''' </summary>
    Public Overridable Property DataValidacao_exa As DateTime
        Get
            Return Me._DataValidacao_exa.Value
        End Get
        Set
            ' Value is a DateTime here, so every assignment leaves the field holding a value; this
            ' property cannot set it back to empty.
            Me._DataValidacao_exa = Value
        End Set
    End Property

    Public Overridable Property UsrValidou_exa As String
        Get
            Return Me._UsrValidou_exa
        End Get
        Set
            Me._UsrValidou_exa = Value
        End Set
    End Property

    Public Overridable Property PossuiRetroativo_exa As Boolean
        Get
            Return Me._PossuiRetroativo_exa
        End Get
        Set
            Me._PossuiRetroativo_exa = Value
        End Set
    End Property

    Public Overridable Property DataExtrato_exa As DateTime
        Get
            Return Me._DataExtrato_exa
        End Get
        Set
            Me._DataExtrato_exa = Value
        End Set
    End Property

    Public Overridable Property ArquivoExtrato_exa As String
        Get
            Return Me._ArquivoExtrato_exa
        End Get
        Set
            Me._ArquivoExtrato_exa = Value
        End Set
    End Property

    Public Overridable Property ValSaldoBloqueado24h_exa As Double
        Get
            ' Reads .Value of the Nullable field. After New() with no set, this throws
            ' InvalidOperationException; after setting 12.5, it returns 12.5.
            Return Me._ValSaldoBloqueado24h_exa.Value
        End Get
        Set
            Me._ValSaldoBloqueado24h_exa = Value
        End Set
    End Property

    Public Overridable Property ValSaldoBloqueadoAcima24h_exa As Double
        Get
            ' Follows the same rule as ValSaldoBloqueado24h_exa: the getter needs a prior set or a
            ' full-constructor call.
            Return Me._ValSaldoBloqueadoAcima24h_exa.Value
        End Get
        Set
            Me._ValSaldoBloqueadoAcima24h_exa = Value
        End Set
    End Property

    Public Overridable Property NomeArquivo_exa As String
        Get
            Return Me._NomeArquivo_exa
        End Get
        Set
            Me._NomeArquivo_exa = Value
        End Set
    End Property

    Public Overridable Property LocalArquivo_exa As String
        Get
            Return Me._LocalArquivo_exa
        End Get
        Set
            Me._LocalArquivo_exa = Value
        End Set
    End Property

    #End Region ' Propriedades

    #Region "Colunas"
    ' Singleton para ter acesso à coleção de colunas (para o uso de letra)
    Dim Colunas As ExtratoAuditoriaColumnNames
    ' Construtor do singleton
    Public Function ColumnNames() As ExtratoAuditoriaColumnNames
        ' Creates the column-name object only on the first call. The field belongs to this
        ' instance, so each ExtratoAuditoriaInfo gets its own object, and repeated calls on one
        ' instance return that same object.
        If Colunas Is Nothing Then
            Colunas = New ExtratoAuditoriaColumnNames
        End If
        ' Returns the cached object, so every call on this instance hands back the same reference
        ' rather than a fresh copy.
        Return (Colunas)
    End Function 'ExtratoAuditoriaColumnNames

    #End Region ' Colunas

End Class
