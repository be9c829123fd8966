' Stores thirty-one values (dates, counts, Booleans, Bytes and two Doubles) on a
' Talledex.UAU.DAL.Info subclass, with no logic beyond storage. Twelve backing fields are
' Nullable, but their properties are typed as the plain value. Their getters therefore unwrap with
' .Value, and their setters always store a value, so the empty state exists only before the first
' assignment. After the parameterless constructor those twelve properties throw
' InvalidOperationException when read, until each is set. The 31-argument constructor assigns
' every property, so no field is left empty. ColumnNames hands out a lazily created, per-instance
' column-names object.
Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual derives a COM dual interface from the public members, so changing their set or order
''' changes the interface seen by early-bound COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CampanhaDescontoInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' The fields are Protected rather than Private, so subclasses can read the raw fields
    ''' directly. That includes HasValue on the Nullable ones, which the throwing properties cannot
    ''' report.
    ''' </summary>
    Protected _Num_cd As Int32
    Protected _Descr_cd As String
    Protected _ConfiguracaoPorEmpresa_dc As Boolean
    ''' <summary>
    ''' Stays Nothing until DataInicio_cd is assigned. Through the property, the empty state can be
    ''' neither read nor restored.
    ''' </summary>
    Protected _DataInicio_cd As Nullable(Of DateTime)
    Protected _DataTermino_cd As Nullable(Of DateTime)
    ''' <summary>
    ''' Plain DateTime, unlike the Nullable dates, so it reads DateTime.MinValue instead of throwing
    ''' when never set.
    ''' </summary>
    Protected _DataCad_cd As DateTime
    Protected _UsrCad_cd As String
    Protected _AtInat_cd As Int32
    Protected _TipoDesconto_cd As Nullable(Of Byte)
    Protected _QtdeParcelasSemAtraso_cd As Nullable(Of Int16)
    Protected _Anexos_cd As Nullable(Of Byte)
    Protected _DataInicioVenda_cd As Nullable(Of DateTime)
    Protected _DataTerminoVenda_cd As Nullable(Of DateTime)
    Protected _QtdeParcelasRec_cd As Nullable(Of Int16)
    ''' <summary>
    ''' Non-nullable Double, so it reads 0 when never assigned, while the Nullable Int16 fields near
    ''' it throw on read.
    ''' </summary>
    Protected _ValMinimoRecebimento_cd As Double
    Protected _InadimplenciaInicial_cd As Nullable(Of Int16)
    Protected _InadimplenciaFinal_cd As Nullable(Of Int16)
    Protected _TipoFaixa_cd As Byte
    Protected _PontuaSemAntecipacao_cd As Boolean
    Protected _PontuaAtrasadas_cd As Boolean
    Protected _PorcentagemDesconto_cd As Double
    Protected _DescontarQualParcela_cd As Int16
    Protected _VencimentoParcelaInicio_cd As Nullable(Of DateTime)
    Protected _VencimentoParcelaFim_cd As Nullable(Of DateTime)
    Protected _DiasDeAdimplenciaInicio_cd As Int16
    Protected _DiasDeAdimplenciaFim_cd As Int16
    Protected _AdimplenciaSoEmParcDaCampanha_cd As Byte
    Protected _QtdParcInadimplenteInicio_cd As Int16
    Protected _QtdParcInadimplenteFim_cd As Int16
    Protected _InadimplenciaSoEmParcDaCampanha_cd As Byte
    Protected _PendAprov_cd As Byte

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Every parameter is a plain value type or String, so a caller without a value for a Nullable
    ''' field must pass a substitute. Otherwise it has to use the parameterless constructor and skip
    ''' that property. All assignments go through Overridable properties, so derived overrides run
    ''' before the derived constructor body.
    ''' </summary>
    Public Sub New(
                   ByVal Num_cd As Int32,
                   ByVal Descr_cd As String,
                   ByVal ConfiguracaoPorEmpresa_dc As Boolean,
                   ByVal DataInicio_cd As DateTime,
                   ByVal DataTermino_cd As DateTime,
                   ByVal DataCad_cd As DateTime,
                   ByVal UsrCad_cd As String,
                   ByVal AtInat_cd As Int32,
                   ByVal TipoDesconto_cd As Byte,
                   ByVal QtdeParcelasSemAtraso_cd As Int16,
                   ByVal Anexos_cd As Byte,
                   ByVal DataInicioVenda_cd As DateTime,
                   ByVal DataTerminoVenda_cd As DateTime,
                   ByVal QtdeParcelasRec_cd As Int16,
                   ByVal ValMinimoRecebimento_cd As Double,
                   ByVal InadimplenciaInicial_cd As Int16,
                   ByVal InadimplenciaFinal_cd As Int16,
                   ByVal TipoFaixa_cd As Byte,
                   ByVal PontuaSemAntecipacao_cd As Boolean,
                   ByVal PontuaAtrasadas_cd As Boolean,
                   ByVal PorcentagemDesconto_cd As Double,
                   ByVal DescontarQualParcela_cd As Int16,
                   ByVal VencimentoParcelaInicio_cd As DateTime,
                   ByVal VencimentoParcelaFim_cd As DateTime,
                   ByVal DiasDeAdimplenciaInicio_cd As Int16,
                   ByVal DiasDeAdimplenciaFim_cd As Int16,
                   ByVal AdimplenciaSoEmParcDaCampanha_cd As Byte,
                   ByVal QtdParcInadimplenteInicio_cd As Int16,
                   ByVal QtdParcInadimplenteFim_cd As Int16,
                   ByVal InadimplenciaSoEmParcDaCampanha_cd As Byte,
                   ByVal PendAprov_cd As Byte
                   )
        MyBase.New()
        Me.Num_cd = Num_cd
        Me.Descr_cd = Descr_cd
        Me.ConfiguracaoPorEmpresa_dc = ConfiguracaoPorEmpresa_dc
        Me.DataInicio_cd = DataInicio_cd
        Me.DataTermino_cd = DataTermino_cd
        Me.DataCad_cd = DataCad_cd
        Me.UsrCad_cd = UsrCad_cd
        Me.AtInat_cd = AtInat_cd
        Me.TipoDesconto_cd = TipoDesconto_cd
        Me.QtdeParcelasSemAtraso_cd = QtdeParcelasSemAtraso_cd
        Me.Anexos_cd = Anexos_cd
        Me.DataInicioVenda_cd = DataInicioVenda_cd
        Me.DataTerminoVenda_cd = DataTerminoVenda_cd
        Me.QtdeParcelasRec_cd = QtdeParcelasRec_cd
        Me.ValMinimoRecebimento_cd = ValMinimoRecebimento_cd
        Me.InadimplenciaInicial_cd = InadimplenciaInicial_cd
        Me.InadimplenciaFinal_cd = InadimplenciaFinal_cd
        Me.TipoFaixa_cd = TipoFaixa_cd
        Me.PontuaSemAntecipacao_cd = PontuaSemAntecipacao_cd
        Me.PontuaAtrasadas_cd = PontuaAtrasadas_cd
        Me.PorcentagemDesconto_cd = PorcentagemDesconto_cd
        Me.DescontarQualParcela_cd = DescontarQualParcela_cd
        Me.VencimentoParcelaInicio_cd = VencimentoParcelaInicio_cd
        Me.VencimentoParcelaFim_cd = VencimentoParcelaFim_cd
        Me.DiasDeAdimplenciaInicio_cd = DiasDeAdimplenciaInicio_cd
        Me.DiasDeAdimplenciaFim_cd = DiasDeAdimplenciaFim_cd
        Me.AdimplenciaSoEmParcDaCampanha_cd = AdimplenciaSoEmParcDaCampanha_cd
        Me.QtdParcInadimplenteInicio_cd = QtdParcInadimplenteInicio_cd
        Me.QtdParcInadimplenteFim_cd = QtdParcInadimplenteFim_cd
        Me.InadimplenciaSoEmParcDaCampanha_cd = InadimplenciaSoEmParcDaCampanha_cd
        Me.PendAprov_cd = PendAprov_cd
    End Sub

    Public Overridable Property Num_cd() As Int32
        Get
            Return _Num_cd
        End Get
        Set(ByVal Value As Int32)
            _Num_cd = Value
        End Set
    End Property

    Public Overridable Property Descr_cd() As String
        Get
            Return _Descr_cd
        End Get
        Set(ByVal Value As String)
            _Descr_cd = Value
        End Set
    End Property

    Public Overridable Property ConfiguracaoPorEmpresa_dc() As Boolean
        Get
            Return _ConfiguracaoPorEmpresa_dc
        End Get
        Set(ByVal Value As Boolean)
            _ConfiguracaoPorEmpresa_dc = Value
        End Set
    End Property

    Public Overridable Property DataInicio_cd() As DateTime
        Get
            ' Throws InvalidOperationException while _DataInicio_cd is empty, for example right
            ' after New() with no arguments. Once any date has been assigned, it returns that
            ' date.
            Return _DataInicio_cd.Value
        End Get
        Set
            ' Value is an implicit DateTime, so the field always ends up holding a value.
            ' Assigning Nothing to the property stores DateTime.MinValue rather than clearing it.
            _DataInicio_cd = Value
        End Set
    End Property

    Public Overridable Property DataTermino_cd() As DateTime
        Get
            ' Same unwrap as DataInicio_cd: reading throws until a date has been assigned.
            Return _DataTermino_cd.Value
        End Get
        Set
            _DataTermino_cd = Value
        End Set
    End Property

    Public Overridable Property DataCad_cd() As DateTime
        Get
            Return _DataCad_cd
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_cd = Value
        End Set
    End Property

    Public Overridable Property UsrCad_cd() As String
        Get
            Return _UsrCad_cd
        End Get
        Set(ByVal Value As String)
            _UsrCad_cd = Value
        End Set
    End Property

    Public Overridable Property AtInat_cd() As Int32
        Get
            Return _AtInat_cd
        End Get
        Set(ByVal Value As Int32)
            _AtInat_cd = Value
        End Set
    End Property

    Public Overridable Property TipoDesconto_cd() As Byte
        Get
            ' Throws while _TipoDesconto_cd is empty, which is the state after the parameterless
            ' constructor.
            Return _TipoDesconto_cd.Value
        End Get
        Set
            ' The implicit Value is Byte, so assigning Nothing stores 0, not an empty value.
            _TipoDesconto_cd = Value
        End Set
    End Property

    Public Overridable Property QtdeParcelasSemAtraso_cd() As Int16
        Get
            ' Unwraps the Nullable(Of Int16); it throws until assigned.
            Return _QtdeParcelasSemAtraso_cd.Value
        End Get
        Set
            ' Assigning Nothing stores 0, so HasValue becomes True.
            _QtdeParcelasSemAtraso_cd = Value
        End Set
    End Property

    Public Overridable Property Anexos_cd() As Byte
        Get
            ' Throws while _Anexos_cd has no value.
            Return _Anexos_cd.Value
        End Get
        Set
            _Anexos_cd = Value
        End Set
    End Property

    Public Overridable Property DataInicioVenda_cd() As DateTime
        Get
            ' Throws until DataInicioVenda_cd has been assigned at least once.
            Return _DataInicioVenda_cd.Value
        End Get
        Set
            _DataInicioVenda_cd = Value
        End Set
    End Property

    Public Overridable Property DataTerminoVenda_cd() As DateTime
        Get
            ' Same rule as DataInicioVenda_cd: reading throws while the field is empty.
            Return _DataTerminoVenda_cd.Value
        End Get
        Set
            _DataTerminoVenda_cd = Value
        End Set
    End Property

    Public Overridable Property QtdeParcelasRec_cd() As Int16
        Get
            ' Unwraps with .Value; it throws while empty.
            Return _QtdeParcelasRec_cd.Value
        End Get
        Set
            _QtdeParcelasRec_cd = Value
        End Set
    End Property

    Public Overridable Property ValMinimoRecebimento_cd() As Double
        Get
            Return _ValMinimoRecebimento_cd
        End Get
        Set(ByVal Value As Double)
            _ValMinimoRecebimento_cd = Value
        End Set
    End Property

    Public Overridable Property InadimplenciaInicial_cd() As Int16
        Get
            ' Throws while _InadimplenciaInicial_cd is empty. InadimplenciaFinal_cd follows the
            ' same rule, and nothing relates the two values.
            Return _InadimplenciaInicial_cd.Value
        End Get
        Set
            _InadimplenciaInicial_cd = Value
        End Set
    End Property

    Public Overridable Property InadimplenciaFinal_cd() As Int16
        Get
            ' Throws until assigned; it is not checked against InadimplenciaInicial_cd.
            Return _InadimplenciaFinal_cd.Value
        End Get
        Set
            _InadimplenciaFinal_cd = Value
        End Set
    End Property

    Public Overridable Property TipoFaixa_cd() As Byte
        Get
            Return _TipoFaixa_cd
        End Get
        Set(ByVal Value As Byte)
            _TipoFaixa_cd = Value
        End Set
    End Property

    Public Overridable Property PontuaSemAntecipacao_cd() As Boolean
        Get
            Return _PontuaSemAntecipacao_cd
        End Get
        Set(ByVal Value As Boolean)
            _PontuaSemAntecipacao_cd = Value
        End Set
    End Property

    Public Overridable Property PontuaAtrasadas_cd() As Boolean
        Get
            Return _PontuaAtrasadas_cd
        End Get
        Set(ByVal Value As Boolean)
            _PontuaAtrasadas_cd = Value
        End Set
    End Property

    Public Overridable Property PorcentagemDesconto_cd() As Double
        Get
            Return _PorcentagemDesconto_cd
        End Get
        Set(ByVal Value As Double)
            _PorcentagemDesconto_cd = Value
        End Set
    End Property

    Public Overridable Property DescontarQualParcela_cd() As Int16
        Get
            Return _DescontarQualParcela_cd
        End Get
        Set(ByVal Value As Int16)
            _DescontarQualParcela_cd = Value
        End Set
    End Property

    Public Overridable Property VencimentoParcelaInicio_cd() As DateTime
        Get
            ' Throws while _VencimentoParcelaInicio_cd is empty. No ordering against
            ' VencimentoParcelaFim_cd is enforced here.
            Return _VencimentoParcelaInicio_cd.Value
        End Get
        Set
            _VencimentoParcelaInicio_cd = Value
        End Set
    End Property

    Public Overridable Property VencimentoParcelaFim_cd() As DateTime
        Get
            ' Throws until a date has been assigned.
            Return _VencimentoParcelaFim_cd.Value
        End Get
        Set
            ' Assigning Nothing stores DateTime.MinValue, so the field cannot be returned to empty
            ' through this setter.
            _VencimentoParcelaFim_cd = Value
        End Set
    End Property

    Public Overridable Property DiasDeAdimplenciaInicio_cd() As Int16
        Get
            Return _DiasDeAdimplenciaInicio_cd
        End Get
        Set(ByVal Value As Int16)
            _DiasDeAdimplenciaInicio_cd = Value
        End Set
    End Property

    Public Overridable Property DiasDeAdimplenciaFim_cd() As Int16
        Get
            Return _DiasDeAdimplenciaFim_cd
        End Get
        Set(ByVal Value As Int16)
            _DiasDeAdimplenciaFim_cd = Value
        End Set
    End Property

    Public Overridable Property AdimplenciaSoEmParcDaCampanha_cd() As Byte
        Get
            Return _AdimplenciaSoEmParcDaCampanha_cd
        End Get
        Set(ByVal Value As Byte)
            _AdimplenciaSoEmParcDaCampanha_cd = Value
        End Set
    End Property

    Public Overridable Property QtdParcInadimplenteInicio_cd() As Int16
        Get
            Return _QtdParcInadimplenteInicio_cd
        End Get
        Set(ByVal Value As Int16)
            _QtdParcInadimplenteInicio_cd = Value
        End Set
    End Property

    Public Overridable Property QtdParcInadimplenteFim_cd() As Int16
        Get
            Return _QtdParcInadimplenteFim_cd
        End Get
        Set(ByVal Value As Int16)
            _QtdParcInadimplenteFim_cd = Value
        End Set
    End Property

    Public Overridable Property InadimplenciaSoEmParcDaCampanha_cd() As Byte
        Get
            Return _InadimplenciaSoEmParcDaCampanha_cd
        End Get
        Set(ByVal Value As Byte)
            _InadimplenciaSoEmParcDaCampanha_cd = Value
        End Set
    End Property

    Public Overridable Property PendAprov_cd() As Byte
        Get
            Return _PendAprov_cd
        End Get
        Set(ByVal Value As Byte)
            _PendAprov_cd = Value
        End Set
    End Property

    Private _columnNames As _CampanhaDesconto.CampanhaDescontoColumnNames
    Public Function ColumnNames() As _CampanhaDesconto.CampanhaDescontoColumnNames
        ' Created on the first call and cached in _columnNames. Later calls on the same instance
        ' return the same object.
        If _columnNames Is Nothing Then _columnNames = New _CampanhaDesconto.CampanhaDescontoColumnNames
        Return _columnNames
    End Function

End Class
