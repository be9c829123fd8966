' Carries forty-one settings as overridable properties over private fields, along with a
' column-name object created per instance on first request. The full constructor assigns every
' value through the properties; the parameterless one leaves all fields at their defaults. Fifteen
' fields are nullable but exposed as plain Short, Double, Byte, Boolean or DateTime, so their
' getters unwrap with .Value and throw InvalidOperationException until a value has been set, while
' the other twenty-six return defaults such as 0, False or Nothing. Code that fills an instance
' piece by piece must set every nullable-backed property before anything reads it.
Option Explicit On
Option Infer On

''' <summary>
''' The object repreentation of the Sindicato table.
''' </summary>

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SindicatoInfo
    Inherits Talledex.UAU.DAL.Info

    Private _CodPes_Sind As Int32
    Private _CodigoSind_Sind As String
    ''' <summary>
    ''' Nullable Short that starts empty; only the setter or the full constructor gives it a value.
    ''' Field and property both use the name NumMeses_Sin.
    ''' </summary>
    Private _NumMeses_Sin As Short?
    Private _NumMesesMaior_Sind As Short?
    ''' <summary>
    ''' Nullable Double; the getter unwraps it, so a read before any assignment throws instead of
    ''' returning 0.
    ''' </summary>
    Private _PorcValeTrans_Sind As Double?
    ''' <summary>
    ''' Nullable Byte, holding 0 through 255 once set.
    ''' </summary>
    Private _MaiorRemun_Sind As Byte?
    Private _UsrCad_Sind As String
    ''' <summary>
    ''' Non-nullable, so an unset instance reports DateTime.MinValue here rather than failing,
    ''' unlike DataDissidio_Sind and DataAlt_Sind.
    ''' </summary>
    Private _DataCad_Sind As DateTime
    Private _Anexos_Sind As Byte?
    Private _PorcAssist_Sind As Double?
    ''' <summary>
    ''' Nullable Boolean: empty, True or False; the getter cannot report the empty state and throws
    ''' on it instead.
    ''' </summary>
    Private _TodosMesesFer_Sind As Boolean?
    ''' <summary>
    ''' Plain Boolean, reading False when never set.
    ''' </summary>
    Private _CalcSobreAqFer_Sind As Boolean
    Private _AbonoAssid_Sind As Boolean
    Private _MaiorRemHoraExt_Sind As Boolean
    Private _PorcFatorDSR_Sind As Double
    ''' <summary>
    ''' Nullable date that stays empty after the parameterless constructor.
    ''' </summary>
    Private _DataDissidio_Sind As DateTime?
    ''' <summary>
    ''' Byte fields such as this one read as 0 until assigned and cannot hold more than 255.
    ''' </summary>
    Private _Tarefa_Sind As Byte
    Private _AssidHoraExt_Sind As Boolean
    Private _PericulHoraExt_Sind As Boolean?
    Private _InsalubHoraExt_Sind As Boolean?
    Private _PorcReducaoValeTrans_Sind As Double
    Private _TempoCompletado_Sind As Boolean
    ''' <summary>
    ''' Byte, so any count stored here lies between 0 and 255.
    ''' </summary>
    Private _QtdeAnoAvisoPrevio_Sind As Byte
    Private _QtdeHorasDia_Sind As Double
    Private _QtdeHorasMensal_Sind As Double
    Private _UsrAlt_Sind As String
    ''' <summary>
    ''' Nullable, unlike DataCad_Sind, so reading DataAlt_Sind on an instance where it was never
    ''' assigned throws.
    ''' </summary>
    Private _DataAlt_Sind As DateTime?
    Private _AvisoPrevioNovo_Sind As Boolean
    Private _AvisoPrevioDia_Sind As Boolean
    Private _AvisoPrevioIndeniz_Sind As Boolean
    Private _AvisoPrevioCompoeInd_Sind As Boolean
    Private _FeriasConvencao_Sind As Boolean
    Private _FolhaLicenca_Sind As Boolean
    ''' <summary>
    ''' Nullable Byte, read through .Value like the other nullable fields.
    ''' </summary>
    Private _ParametroQtde_Sind As Byte?
    Private _TrctPortaria_Sind As Boolean
    Private _MediaHoraExtraQtde_Sind As Boolean
    ''' <summary>
    ''' This field and the next one are nullable, while TarefaBaseHoraExtra_Sind after them is not.
    ''' </summary>
    Private _MediasAvisoPrevioSeparado_Sind As Boolean?
    Private _QtdeMesesAvisoPrevio_Sind As Double?
    Private _TarefaBaseHoraExtra_Sind As Byte
    ''' <summary>
    ''' Nullable Boolean; of the last two fields only this one can be empty.
    ''' </summary>
    Private _AvisoIndenizIntegralAcordo_Sind As Boolean?
    Private _RemuneracaoUmTercoFer_Sind As Boolean
    ''' <summary>
    ''' Nothing until ColumnNames first runs, then the instance that call created.
    ''' </summary>
    Private _columnNames As _Sindicato.SindicatoColumnNames
    ''' <summary>
    ''' Leaves the fifteen nullable fields empty and the rest at defaults, so right after this,
    ''' reading NumMeses_Sin throws while CalcSobreAqFer_Sind returns False.
    ''' </summary>
    Public Sub New()
      ' Intentionally empty
    End Sub


    ''' <summary>
    ''' Every parameter is non-nullable, so construction through here gives all fifteen nullable
    ''' fields a value; the empty state cannot be passed in.
    ''' </summary>
    Public Sub New(ByVal CodPes_Sind As Int32, ByVal CodigoSind_Sind As String, ByVal NumMeses_Sin As Short, ByVal NumMesesMaior_Sind As Short, ByVal PorcValeTrans_Sind As Double, ByVal MaiorRemun_Sind As Byte, ByVal UsrCad_Sind As String, ByVal DataCad_Sind As DateTime, ByVal Anexos_Sind As Byte, ByVal PorcAssist_Sind As Double, ByVal TodosMesesFer_Sind As Boolean, ByVal CalcSobreAqFer_Sind As Boolean, ByVal AbonoAssid_Sind As Boolean, ByVal MaiorRemHoraExt_Sind As Boolean, ByVal PorcFatorDSR_Sind As Double, ByVal DataDissidio_Sind As DateTime, ByVal Tarefa_Sind As Byte, ByVal AssidHoraExt_Sind As Boolean, ByVal PericulHoraExt_Sind As Boolean, ByVal InsalubHoraExt_Sind As Boolean, ByVal PorcReducaoValeTrans_Sind As Double, ByVal TempoCompletado_Sind As Boolean, ByVal QtdeAnoAvisoPrevio_Sind As Byte, ByVal QtdeHorasDia_Sind As Double, ByVal QtdeHorasMensal_Sind As Double, ByVal UsrAlt_Sind As String, ByVal DataAlt_Sind As DateTime, ByVal AvisoPrevioNovo_Sind As Boolean, ByVal AvisoPrevioDia_Sind As Boolean, ByVal AvisoPrevioIndeniz_Sind As Boolean, ByVal AvisoPrevioCompoeInd_Sind As Boolean, ByVal FeriasConvencao_Sind As Boolean, ByVal FolhaLicenca_Sind As Boolean, ByVal ParametroQtde_Sind As Byte, ByVal TrctPortaria_Sind As Boolean, ByVal MediaHoraExtraQtde_Sind As Boolean, ByVal MediasAvisoPrevioSeparado_Sind As Boolean, ByVal QtdeMesesAvisoPrevio_Sind As Double, ByVal TarefaBaseHoraExtra_Sind As Byte, ByVal AvisoIndenizIntegralAcordo_Sind As Boolean, ByVal RemuneracaoUmTercoFer_Sind As Boolean)

      ' Assigns through the Overridable properties in parameter order, so a derived class
      ' overriding a setter runs during construction.
      Me.CodPes_Sind = CodPes_Sind
      Me.CodigoSind_Sind = CodigoSind_Sind
      Me.NumMeses_Sin = NumMeses_Sin
      Me.NumMesesMaior_Sind = NumMesesMaior_Sind
      Me.PorcValeTrans_Sind = PorcValeTrans_Sind
      Me.MaiorRemun_Sind = MaiorRemun_Sind
      Me.UsrCad_Sind = UsrCad_Sind
      Me.DataCad_Sind = DataCad_Sind
      Me.Anexos_Sind = Anexos_Sind
      Me.PorcAssist_Sind = PorcAssist_Sind
      Me.TodosMesesFer_Sind = TodosMesesFer_Sind
      Me.CalcSobreAqFer_Sind = CalcSobreAqFer_Sind
      Me.AbonoAssid_Sind = AbonoAssid_Sind
      Me.MaiorRemHoraExt_Sind = MaiorRemHoraExt_Sind
      Me.PorcFatorDSR_Sind = PorcFatorDSR_Sind
      Me.DataDissidio_Sind = DataDissidio_Sind
      Me.Tarefa_Sind = Tarefa_Sind
      Me.AssidHoraExt_Sind = AssidHoraExt_Sind
      Me.PericulHoraExt_Sind = PericulHoraExt_Sind
      Me.InsalubHoraExt_Sind = InsalubHoraExt_Sind
      Me.PorcReducaoValeTrans_Sind = PorcReducaoValeTrans_Sind
      Me.TempoCompletado_Sind = TempoCompletado_Sind
      Me.QtdeAnoAvisoPrevio_Sind = QtdeAnoAvisoPrevio_Sind
      Me.QtdeHorasDia_Sind = QtdeHorasDia_Sind
      Me.QtdeHorasMensal_Sind = QtdeHorasMensal_Sind
      Me.UsrAlt_Sind = UsrAlt_Sind
      Me.DataAlt_Sind = DataAlt_Sind
      Me.AvisoPrevioNovo_Sind = AvisoPrevioNovo_Sind
      Me.AvisoPrevioDia_Sind = AvisoPrevioDia_Sind
      Me.AvisoPrevioIndeniz_Sind = AvisoPrevioIndeniz_Sind
      Me.AvisoPrevioCompoeInd_Sind = AvisoPrevioCompoeInd_Sind
      Me.FeriasConvencao_Sind = FeriasConvencao_Sind
      Me.FolhaLicenca_Sind = FolhaLicenca_Sind
      Me.ParametroQtde_Sind = ParametroQtde_Sind
      Me.TrctPortaria_Sind = TrctPortaria_Sind
      Me.MediaHoraExtraQtde_Sind = MediaHoraExtraQtde_Sind
      Me.MediasAvisoPrevioSeparado_Sind = MediasAvisoPrevioSeparado_Sind
      Me.QtdeMesesAvisoPrevio_Sind = QtdeMesesAvisoPrevio_Sind
      Me.TarefaBaseHoraExtra_Sind = TarefaBaseHoraExtra_Sind
      Me.AvisoIndenizIntegralAcordo_Sind = AvisoIndenizIntegralAcordo_Sind
      Me.RemuneracaoUmTercoFer_Sind = RemuneracaoUmTercoFer_Sind
    End Sub


    Public Overridable Property CodPes_Sind() As Int32
      Get
        Return Me._CodPes_Sind
      End Get
      Set(ByVal value As Int32)
        Me._CodPes_Sind = value
      End Set
    End Property

    Public Overridable Property CodigoSind_Sind() As String
      Get
        Return Me._CodigoSind_Sind
      End Get
      Set(ByVal value As String)
        Me._CodigoSind_Sind = value
      End Set
    End Property

    Public Overridable Property NumMeses_Sin() As Short
      Get
        ' Nullable.Value throws InvalidOperationException while the field is empty; after
        ' NumMeses_Sin = 12 it returns 12.
        Return Me._NumMeses_Sin.Value
      End Get
      Set(ByVal value As Short)
        ' The Short is wrapped into Short? with HasValue True; nothing in this property can make
        ' it empty again.
        Me._NumMeses_Sin = value
      End Set
    End Property

    Public Overridable Property NumMesesMaior_Sind() As Short
      Get
        Return Me._NumMesesMaior_Sind.Value
      End Get
      Set(ByVal value As Short)
        Me._NumMesesMaior_Sind = value
      End Set
    End Property

    Public Overridable Property PorcValeTrans_Sind() As Double
      Get
        ' Same unwrap: throws while empty, otherwise returns the stored Double.
        Return Me._PorcValeTrans_Sind.Value
      End Get
      Set(ByVal value As Double)
        Me._PorcValeTrans_Sind = value
      End Set
    End Property

    Public Overridable Property MaiorRemun_Sind() As Byte
      Get
        ' Throws while empty; once set, returns the stored Byte.
        Return Me._MaiorRemun_Sind.Value
      End Get
      Set(ByVal value As Byte)
        Me._MaiorRemun_Sind = value
      End Set
    End Property

    Public Overridable Property UsrCad_Sind() As String
      Get
        Return Me._UsrCad_Sind
      End Get
      Set(ByVal value As String)
        Me._UsrCad_Sind = value
      End Set
    End Property

    Public Overridable Property DataCad_Sind() As DateTime
      Get
        Return Me._DataCad_Sind
      End Get
      Set(ByVal value As DateTime)
        Me._DataCad_Sind = value
      End Set
    End Property

    Public Overridable Property Anexos_Sind() As Byte
      Get
        ' Same rule as MaiorRemun_Sind: no value, no read.
        Return Me._Anexos_Sind.Value
      End Get
      Set(ByVal value As Byte)
        Me._Anexos_Sind = value
      End Set
    End Property

    Public Overridable Property PorcAssist_Sind() As Double
      Get
        Return Me._PorcAssist_Sind.Value
      End Get
      Set(ByVal value As Double)
        Me._PorcAssist_Sind = value
      End Set
    End Property

    Public Overridable Property TodosMesesFer_Sind() As Boolean
      Get
        ' An empty Boolean? throws here rather than reading as False.
        Return Me._TodosMesesFer_Sind.Value
      End Get
      Set(ByVal value As Boolean)
        Me._TodosMesesFer_Sind = value
      End Set
    End Property

    Public Overridable Property CalcSobreAqFer_Sind() As Boolean
      Get
        ' Reads the plain field directly, so this getter never throws.
        Return Me._CalcSobreAqFer_Sind
      End Get
      Set(ByVal value As Boolean)
        Me._CalcSobreAqFer_Sind = value
      End Set
    End Property

    Public Overridable Property AbonoAssid_Sind() As Boolean
      Get
        Return Me._AbonoAssid_Sind
      End Get
      Set(ByVal value As Boolean)
        Me._AbonoAssid_Sind = value
      End Set
    End Property

    Public Overridable Property MaiorRemHoraExt_Sind() As Boolean
      Get
        Return Me._MaiorRemHoraExt_Sind
      End Get
      Set(ByVal value As Boolean)
        Me._MaiorRemHoraExt_Sind = value
      End Set
    End Property

    Public Overridable Property PorcFatorDSR_Sind() As Double
      Get
        Return Me._PorcFatorDSR_Sind
      End Get
      Set(ByVal value As Double)
        Me._PorcFatorDSR_Sind = value
      End Set
    End Property

    Public Overridable Property DataDissidio_Sind() As DateTime
      Get
        ' Throws while the date is empty; no DateTime.MinValue fallback is applied here.
        Return Me._DataDissidio_Sind.Value
      End Get
      Set(ByVal value As DateTime)
        Me._DataDissidio_Sind = value
      End Set
    End Property

    Public Overridable Property Tarefa_Sind() As Byte
      Get
        Return Me._Tarefa_Sind
      End Get
      Set(ByVal value As Byte)
        Me._Tarefa_Sind = value
      End Set
    End Property

    Public Overridable Property AssidHoraExt_Sind() As Boolean
      Get
        Return Me._AssidHoraExt_Sind
      End Get
      Set(ByVal value As Boolean)
        Me._AssidHoraExt_Sind = value
      End Set
    End Property

    Public Overridable Property PericulHoraExt_Sind() As Boolean
      Get
        ' Empty until assigned, and the read throws in that state.
        Return Me._PericulHoraExt_Sind.Value
      End Get
      Set(ByVal value As Boolean)
        Me._PericulHoraExt_Sind = value
      End Set
    End Property

    Public Overridable Property InsalubHoraExt_Sind() As Boolean
      Get
        ' Behaves like PericulHoraExt_Sind: throws until a value is set.
        Return Me._InsalubHoraExt_Sind.Value
      End Get
      Set(ByVal value As Boolean)
        Me._InsalubHoraExt_Sind = value
      End Set
    End Property

    Public Overridable Property PorcReducaoValeTrans_Sind() As Double
      Get
        ' Plain Double, so an unset value reads as 0.
        Return Me._PorcReducaoValeTrans_Sind
      End Get
      Set(ByVal value As Double)
        Me._PorcReducaoValeTrans_Sind = value
      End Set
    End Property

    Public Overridable Property TempoCompletado_Sind() As Boolean
      Get
        Return Me._TempoCompletado_Sind
      End Get
      Set(ByVal value As Boolean)
        Me._TempoCompletado_Sind = value
      End Set
    End Property

    Public Overridable Property QtdeAnoAvisoPrevio_Sind() As Byte
      Get
        Return Me._QtdeAnoAvisoPrevio_Sind
      End Get
      Set(ByVal value As Byte)
        Me._QtdeAnoAvisoPrevio_Sind = value
      End Set
    End Property

    Public Overridable Property QtdeHorasDia_Sind() As Double
      Get
        Return Me._QtdeHorasDia_Sind
      End Get
      Set(ByVal value As Double)
        Me._QtdeHorasDia_Sind = value
      End Set
    End Property

    Public Overridable Property QtdeHorasMensal_Sind() As Double
      Get
        Return Me._QtdeHorasMensal_Sind
      End Get
      Set(ByVal value As Double)
        Me._QtdeHorasMensal_Sind = value
      End Set
    End Property

    Public Overridable Property UsrAlt_Sind() As String
      Get
        Return Me._UsrAlt_Sind
      End Get
      Set(ByVal value As String)
        Me._UsrAlt_Sind = value
      End Set
    End Property

    Public Overridable Property DataAlt_Sind() As DateTime
      Get
        ' Throws when the field was never assigned; DataCad_Sind, by contrast, would return
        ' DateTime.MinValue.
        Return Me._DataAlt_Sind.Value
      End Get
      Set(ByVal value As DateTime)
        Me._DataAlt_Sind = value
      End Set
    End Property

    Public Overridable Property AvisoPrevioNovo_Sind() As Boolean
      Get
        Return Me._AvisoPrevioNovo_Sind
      End Get
      Set(ByVal value As Boolean)
        Me._AvisoPrevioNovo_Sind = value
      End Set
    End Property

    Public Overridable Property AvisoPrevioDia_Sind() As Boolean
      Get
        Return Me._AvisoPrevioDia_Sind
      End Get
      Set(ByVal value As Boolean)
        Me._AvisoPrevioDia_Sind = value
      End Set
    End Property

    Public Overridable Property AvisoPrevioIndeniz_Sind() As Boolean
      Get
        Return Me._AvisoPrevioIndeniz_Sind
      End Get
      Set(ByVal value As Boolean)
        Me._AvisoPrevioIndeniz_Sind = value
      End Set
    End Property

    Public Overridable Property AvisoPrevioCompoeInd_Sind() As Boolean
      Get
        Return Me._AvisoPrevioCompoeInd_Sind
      End Get
      Set(ByVal value As Boolean)
        Me._AvisoPrevioCompoeInd_Sind = value
      End Set
    End Property

    Public Overridable Property FeriasConvencao_Sind() As Boolean
      Get
        Return Me._FeriasConvencao_Sind
      End Get
      Set(ByVal value As Boolean)
        Me._FeriasConvencao_Sind = value
      End Set
    End Property

    Public Overridable Property FolhaLicenca_Sind() As Boolean
      Get
        Return Me._FolhaLicenca_Sind
      End Get
      Set(ByVal value As Boolean)
        Me._FolhaLicenca_Sind = value
      End Set
    End Property

    Public Overridable Property ParametroQtde_Sind() As Byte
      Get
        ' Throws while empty; otherwise returns the stored Byte.
        Return Me._ParametroQtde_Sind.Value
      End Get
      Set(ByVal value As Byte)
        Me._ParametroQtde_Sind = value
      End Set
    End Property

    Public Overridable Property TrctPortaria_Sind() As Boolean
      Get
        Return Me._TrctPortaria_Sind
      End Get
      Set(ByVal value As Boolean)
        Me._TrctPortaria_Sind = value
      End Set
    End Property

    Public Overridable Property MediaHoraExtraQtde_Sind() As Boolean
      Get
        Return Me._MediaHoraExtraQtde_Sind
      End Get
      Set(ByVal value As Boolean)
        Me._MediaHoraExtraQtde_Sind = value
      End Set
    End Property

    Public Overridable Property MediasAvisoPrevioSeparado_Sind() As Boolean
      Get
        ' Throws on an empty field instead of reporting False.
        Return Me._MediasAvisoPrevioSeparado_Sind.Value
      End Get
      Set(ByVal value As Boolean)
        Me._MediasAvisoPrevioSeparado_Sind = value
      End Set
    End Property

    Public Overridable Property QtdeMesesAvisoPrevio_Sind() As Double
      Get
        ' Same unwrap; an unset value does not read as 0.
        Return Me._QtdeMesesAvisoPrevio_Sind.Value
      End Get
      Set(ByVal value As Double)
        Me._QtdeMesesAvisoPrevio_Sind = value
      End Set
    End Property

    Public Overridable Property TarefaBaseHoraExtra_Sind() As Byte
      Get
        Return Me._TarefaBaseHoraExtra_Sind
      End Get
      Set(ByVal value As Byte)
        Me._TarefaBaseHoraExtra_Sind = value
      End Set
    End Property

    Public Overridable Property AvisoIndenizIntegralAcordo_Sind() As Boolean
      Get
        ' Throws while empty.
        Return Me._AvisoIndenizIntegralAcordo_Sind.Value
      End Get
      Set(ByVal value As Boolean)
        ' Any assignment, True or False, marks the field as having a value, so later reads
        ' succeed.
        Me._AvisoIndenizIntegralAcordo_Sind = value
      End Set
    End Property

    Public Overridable Property RemuneracaoUmTercoFer_Sind() As Boolean
      Get
        Return Me._RemuneracaoUmTercoFer_Sind
      End Get
      Set(ByVal value As Boolean)
        Me._RemuneracaoUmTercoFer_Sind = value
      End Set
    End Property


    Public Function ColumnNames() As _Sindicato.SindicatoColumnNames
      ' Creates the object only on the first call and returns that same instance afterward.
      If _columnNames Is Nothing Then _columnNames = New _Sindicato.SindicatoColumnNames
      Return _columnNames
    End Function
End Class
