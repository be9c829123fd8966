' Supplies JoinCondition objects, one per named entry, for the partial class _Parc_Proc. The
' JoinClause properties each read a condition from TearOff once and keep it in a backing field, so
' repeated reads hand back one object. TearOffJoinParameter wraps a JoinParameter and uses its
' JoinConditions dictionary as both lookup and registry: each property looks up its own name and,
' when absent, builds a JoinCondition with the Equal operand and adds it to the clause. The only
' shared state is that dictionary, which every property of one wrapper reads and writes, plus the
' backing fields that each JoinClause instance fills on first read.
Imports System
Imports System.Security.Permissions

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _Parc_Proc
	Inherits SqlClientEntity

#Region "Where Clause"
   Partial Public Class JoinClause

       ''' <summary>
       ''' The first read calls TearOff.UsrConfEmiss_Proc and stores the result. After that, TearOff
       ''' is no longer consulted, so the object returned here stays the same for the life of this
       ''' JoinClause even if TearOff would later yield a different one.
       ''' </summary>
       Public ReadOnly Property UsrConfEmiss_Proc() As JoinCondition
           Get
               ' Nothing is the only "not yet loaded" marker. If TearOff itself returns Nothing,
               ' the field stays Nothing and every later read calls TearOff again.
               If _UsrConfEmiss_Proc_J Is Nothing Then
                   _UsrConfEmiss_Proc_J = TearOff.UsrConfEmiss_Proc
               End If
               ' Returning the stored field rather than a fresh TearOff result makes all callers
               ' share one condition, so whatever one caller sets on it is seen by the next.
               Return _UsrConfEmiss_Proc_J
           End Get
       End Property

       ''' <summary>
       ''' For example, the first read of Conf_Proc finds _Conf_Proc_J empty, fetches
       ''' TearOff.Conf_Proc and stores it. A second read skips the assignment, goes straight to the
       ''' Return and yields that same object.
       ''' </summary>
       Public ReadOnly Property Conf_Proc() As JoinCondition
           Get
               If _Conf_Proc_J Is Nothing Then
                   _Conf_Proc_J = TearOff.Conf_Proc
               End If
               Return _Conf_Proc_J
           End Get
       End Property

       Public ReadOnly Property ConfEmissao_Proc() As JoinCondition
           Get
               If _ConfEmissao_Proc_J Is Nothing Then
                   _ConfEmissao_Proc_J = TearOff.ConfEmissao_Proc
               End If
               Return _ConfEmissao_Proc_J
           End Get
       End Property

       ''' <summary>
       ''' Each JoinClause property delegates to the TearOff member of the same name, pairing the
       ''' two one to one, so renaming a member on one side needs the matching change on the other.
       ''' </summary>
       Public ReadOnly Property TipoChq_Proc() As JoinCondition
           Get
               If _TipoChq_Proc_J Is Nothing Then
                   _TipoChq_Proc_J = TearOff.TipoChq_Proc
               End If
               Return _TipoChq_Proc_J
           End Get
       End Property

       Public ReadOnly Property ChqNome_Proc() As JoinCondition
           Get
               If _ChqNome_Proc_J Is Nothing Then
                   _ChqNome_Proc_J = TearOff.ChqNome_Proc
               End If
               Return _ChqNome_Proc_J
           End Get
       End Property

       ''' <summary>
       ''' The backing field follows the pattern underscore, property name, _J. A new property added
       ''' here needs its own field of that form so that two properties never share one cache.
       ''' </summary>
       Public ReadOnly Property AcrescParc_Proc() As JoinCondition
           Get
               If _AcrescParc_Proc_J Is Nothing Then
                   _AcrescParc_Proc_J = TearOff.AcrescParc_Proc
               End If
               Return _AcrescParc_Proc_J
           End Get
       End Property

       Public ReadOnly Property DescParc_Proc() As JoinCondition
           Get
               If _DescParc_Proc_J Is Nothing Then
                   _DescParc_Proc_J = TearOff.DescParc_Proc
               End If
               Return _DescParc_Proc_J
           End Get
       End Property

       Public ReadOnly Property DocEntreg_Proc() As JoinCondition
           Get
               If _DocEntreg_Proc_J Is Nothing Then
                   _DocEntreg_Proc_J = TearOff.DocEntreg_Proc
               End If
               Return _DocEntreg_Proc_J
           End Get
       End Property

       ''' <summary>
       ''' DataConfDt_Proc, DataConfVl_Proc and DataConfQdade_Proc each keep a separate field, so
       ''' reading one never fills or replaces the cached value of the others.
       ''' </summary>
       Public ReadOnly Property DataConfDt_Proc() As JoinCondition
           Get
               If _DataConfDt_Proc_J Is Nothing Then
                   _DataConfDt_Proc_J = TearOff.DataConfDt_Proc
               End If
               Return _DataConfDt_Proc_J
           End Get
       End Property

       Public ReadOnly Property DataConfVl_Proc() As JoinCondition
           Get
               If _DataConfVl_Proc_J Is Nothing Then
                   _DataConfVl_Proc_J = TearOff.DataConfVl_Proc
               End If
               Return _DataConfVl_Proc_J
           End Get
       End Property

       Public ReadOnly Property DataConfQdade_Proc() As JoinCondition
           Get
               If _DataConfQdade_Proc_J Is Nothing Then
                   _DataConfQdade_Proc_J = TearOff.DataConfQdade_Proc
               End If
               Return _DataConfQdade_Proc_J
           End Get
       End Property

       Public ReadOnly Property CodigoBarra_Proc() As JoinCondition
           Get
               If _CodigoBarra_Proc_J Is Nothing Then
                   _CodigoBarra_Proc_J = TearOff.CodigoBarra_Proc
               End If
               Return _CodigoBarra_Proc_J
           End Get
       End Property

       ''' <summary>
       ''' The test and the store are separate steps with nothing between them, so the value kept is
       ''' whatever TearOff.StatusBoleto_Proc returned on the read that found the field empty.
       ''' </summary>
       Public ReadOnly Property StatusBoleto_Proc() As JoinCondition
           Get
               If _StatusBoleto_Proc_J Is Nothing Then
                   _StatusBoleto_Proc_J = TearOff.StatusBoleto_Proc
               End If
               Return _StatusBoleto_Proc_J
           End Get
       End Property

       ''' <summary>
       ''' The getter changes nothing on this JoinClause beyond filling its own field. Any other
       ''' effect of the read comes from evaluating TearOff.Grupo_Proc.
       ''' </summary>
       Public ReadOnly Property Grupo_Proc() As JoinCondition
           Get
               If _Grupo_Proc_J Is Nothing Then
                   _Grupo_Proc_J = TearOff.Grupo_Proc
               End If
               Return _Grupo_Proc_J
           End Get
       End Property

       Public ReadOnly Property DocFiscal_Proc() As JoinCondition
           Get
               If _DocFiscal_Proc_J Is Nothing Then
                   _DocFiscal_Proc_J = TearOff.DocFiscal_Proc
               End If
               Return _DocFiscal_Proc_J
           End Get
       End Property

       Public ReadOnly Property ObsPag_Proc() As JoinCondition
           Get
               If _ObsPag_Proc_J Is Nothing Then
                   _ObsPag_Proc_J = TearOff.ObsPag_Proc
               End If
               Return _ObsPag_Proc_J
           End Get
       End Property

       Public ReadOnly Property ObsEntreg_Proc() As JoinCondition
           Get
               If _ObsEntreg_Proc_J Is Nothing Then
                   _ObsEntreg_Proc_J = TearOff.ObsEntreg_Proc
               End If
               Return _ObsEntreg_Proc_J
           End Get
       End Property

       Public ReadOnly Property DtDocFisc_Proc() As JoinCondition
           Get
               If _DtDocFisc_Proc_J Is Nothing Then
                   _DtDocFisc_Proc_J = TearOff.DtDocFisc_Proc
               End If
               Return _DtDocFisc_Proc_J
           End Get
       End Property

       Public ReadOnly Property DtEnvio_Proc() As JoinCondition
           Get
               If _DtEnvio_Proc_J Is Nothing Then
                   _DtEnvio_Proc_J = TearOff.DtEnvio_Proc
               End If
               Return _DtEnvio_Proc_J
           End Get
       End Property

       Public ReadOnly Property AgCedente_Proc() As JoinCondition
           Get
               If _AgCedente_Proc_J Is Nothing Then
                   _AgCedente_Proc_J = TearOff.AgCedente_Proc
               End If
               Return _AgCedente_Proc_J
           End Get
       End Property

       Public ReadOnly Property CodigoCedente_Proc() As JoinCondition
           Get
               If _CodigoCedente_Proc_J Is Nothing Then
                   _CodigoCedente_Proc_J = TearOff.CodigoCedente_Proc
               End If
               Return _CodigoCedente_Proc_J
           End Get
       End Property

       ''' <summary>
       ''' As with every property in this class, the cached object is the one returned, so callers
       ''' can keep the reference and later reads still point to it.
       ''' </summary>
       Public ReadOnly Property NossoNumero_Proc() As JoinCondition
           Get
               If _NossoNumero_Proc_J Is Nothing Then
                   _NossoNumero_Proc_J = TearOff.NossoNumero_Proc
               End If
               Return _NossoNumero_Proc_J
           End Get
       End Property

       Public ReadOnly Property ObraFisc_Proc() As JoinCondition
           Get
               If _ObraFisc_Proc_J Is Nothing Then
                   _ObraFisc_Proc_J = TearOff.ObraFisc_Proc
               End If
               Return _ObraFisc_Proc_J
           End Get
       End Property

       Public ReadOnly Property EndEntr_Proc() As JoinCondition
           Get
               If _EndEntr_Proc_J Is Nothing Then
                   _EndEntr_Proc_J = TearOff.EndEntr_Proc
               End If
               Return _EndEntr_Proc_J
           End Get
       End Property

       Public ReadOnly Property EndPag_Proc() As JoinCondition
           Get
               If _EndPag_Proc_J Is Nothing Then
                   _EndPag_Proc_J = TearOff.EndPag_Proc
               End If
               Return _EndPag_Proc_J
           End Get
       End Property

       Public ReadOnly Property NumReg_Proc() As JoinCondition
           Get
               If _NumReg_Proc_J Is Nothing Then
                   _NumReg_Proc_J = TearOff.NumReg_Proc
               End If
               Return _NumReg_Proc_J
           End Get
       End Property

       Public ReadOnly Property HistLanc_Proc() As JoinCondition
           Get
               If _HistLanc_Proc_J Is Nothing Then
                   _HistLanc_Proc_J = TearOff.HistLanc_Proc
               End If
               Return _HistLanc_Proc_J
           End Get
       End Property

       Public ReadOnly Property CategMovFin_Proc() As JoinCondition
           Get
               If _CategMovFin_Proc_J Is Nothing Then
                   _CategMovFin_Proc_J = TearOff.CategMovFin_Proc
               End If
               Return _CategMovFin_Proc_J
           End Get
       End Property

       Public ReadOnly Property HistLancPago_Proc() As JoinCondition
           Get
               If _HistLancPago_Proc_J Is Nothing Then
                   _HistLancPago_Proc_J = TearOff.HistLancPago_Proc
               End If
               Return _HistLancPago_Proc_J
           End Get
       End Property

       Public ReadOnly Property ConvenioConta_Proc() As JoinCondition
           Get
               If _ConvenioConta_Proc_J Is Nothing Then
                   _ConvenioConta_Proc_J = TearOff.ConvenioConta_Proc
               End If
               Return _ConvenioConta_Proc_J
           End Get
       End Property

       ''' <summary>
       ''' The lowercase "proc" suffix here is harmless for binding, because Visual Basic
       ''' identifiers are case-insensitive. DataAprovEmissao_proc, the field and the TearOff member
       ''' resolve to the same names regardless of casing.
       ''' </summary>
       Public ReadOnly Property DataAprovEmissao_proc() As JoinCondition
           Get
               If _DataAprovEmissao_proc_J Is Nothing Then
                   _DataAprovEmissao_proc_J = TearOff.DataAprovEmissao_proc
               End If
               Return _DataAprovEmissao_proc_J
           End Get
       End Property

       Public ReadOnly Property UsrAprovEmissao_proc() As JoinCondition
           Get
               If _UsrAprovEmissao_proc_J Is Nothing Then
                   _UsrAprovEmissao_proc_J = TearOff.UsrAprovEmissao_proc
               End If
               Return _UsrAprovEmissao_proc_J
           End Get
       End Property

       ''' <summary>
       ''' DataInicioCorrecao_Proc is loaded lazily, so nothing is fetched from TearOff for it until
       ''' a caller actually reads this property.
       ''' </summary>
       Public ReadOnly Property DataInicioCorrecao_Proc() As JoinCondition
           Get
               If _DataInicioCorrecao_Proc_J Is Nothing Then
                   _DataInicioCorrecao_Proc_J = TearOff.DataInicioCorrecao_Proc
               End If
               Return _DataInicioCorrecao_Proc_J
           End Get
       End Property

       Public ReadOnly Property IndiceReajuste_proc() As JoinCondition
           Get
               If _IndiceReajuste_proc_J Is Nothing Then
                   _IndiceReajuste_proc_J = TearOff.IndiceReajuste_proc
               End If
               Return _IndiceReajuste_proc_J
           End Get
       End Property

       Public ReadOnly Property EnviadoComoRiscoSacado_proc() As JoinCondition
           Get
               If _EnviadoComoRiscoSacado_proc_J Is Nothing Then
                   _EnviadoComoRiscoSacado_proc_J = TearOff.EnviadoComoRiscoSacado_proc
               End If
               Return _EnviadoComoRiscoSacado_proc_J
           End Get
       End Property

       Public ReadOnly Property CodPesNovoBeneficiario_proc() As JoinCondition
           Get
               If _CodPesNovoBeneficiario_proc_J Is Nothing Then
                   _CodPesNovoBeneficiario_proc_J = TearOff.CodPesNovoBeneficiario_proc
               End If
               Return _CodPesNovoBeneficiario_proc_J
           End Get
       End Property

       ''' <summary>
       ''' The Me. qualifier is only explicit; the behaviour matches the unqualified getters above.
       ''' The field is an instance member, so each JoinClause keeps its own cached
       ''' PixCopiaCola_Proc.
       ''' </summary>
       Public ReadOnly Property PixCopiaCola_Proc() As JoinCondition
           Get
               If Me._PixCopiaCola_Proc_J Is Nothing Then
                   Me._PixCopiaCola_Proc_J = TearOff.PixCopiaCola_Proc
               End If
               Return Me._PixCopiaCola_Proc_J
           End Get
       End Property

       ''' <summary>
       ''' PixTxid_Proc follows the same get-once pattern. Its cache is filled independently of
       ''' PixCopiaCola_Proc, even though both are written with the Me. qualifier.
       ''' </summary>
       Public ReadOnly Property PixTxid_Proc() As JoinCondition
           Get
               If Me._PixTxid_Proc_J Is Nothing Then
                   Me._PixTxid_Proc_J = TearOff.PixTxid_Proc
               End If
               Return Me._PixTxid_Proc_J
           End Get
       End Property


       <System.Runtime.InteropServices.ComVisible(False)>
       Partial Public Class TearOffJoinParameter

           ''' <summary>
           ''' This wrapped JoinParameter is the single store for every property of this instance.
           ''' All of them read and write its JoinConditions dictionary, so two wrappers built over
           ''' the same clause see each other's conditions.
           ''' </summary>
           Private _clause As JoinParameter

           ''' <summary>
           ''' The constructor only keeps the reference and does no checking. With a Nothing clause,
           ''' the first property read fails with a NullReferenceException when it reaches
           ''' JoinConditions.
           ''' </summary>
           Public Sub New(ByVal clause As JoinParameter)
               Me._clause = clause
           End Sub

           ''' <summary>
           ''' This property uses get-or-create. It returns the condition already registered under
           ''' "Empresa_proc" or, on first use, creates one and registers it, so the clause holds at
           ''' most one condition added through this property.
           ''' </summary>
           Public ReadOnly Property Empresa_proc() As JoinCondition
               Get
                   ' where starts as Nothing but is assigned on both branches below. It is
                   ' returned as Nothing only if the dictionary itself maps the key to Nothing.
                   Dim where As JoinCondition = Nothing
                   ' The lookup key is the same literal later passed as the condition's name. Keep
                   ' the two strings identical when editing, or the next read will fail to find
                   ' the condition it just added.
                   If Me._clause.JoinConditions.ContainsKey("Empresa_proc") Then
                       ' An existing entry is returned exactly as it is. A condition whose
                       ' settings were changed after an earlier read is therefore not reset to the
                       ' defaults used below.
                       where = Me._clause.JoinConditions("Empresa_proc")
                   Else
                       ' The defaults for a new condition are the matching member of Parameters,
                       ' an empty third argument, the Equal operand, False, Nothing, and the
                       ' literal "Parc_Proc" as the last argument. The last argument is the same
                       ' for every condition created in this class.
                       where = New JoinCondition("Empresa_proc", Parameters.Empresa_proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       ' Registering the new condition is what makes the next read take the
                       ' ContainsKey branch. Without this step, each read would build a fresh,
                       ' unregistered object, and settings applied to it would not reach the
                       ' clause.
                       Me._clause.AddJoinCondition(where)
                   End If
                   ' The caller receives the same object that now sits in the clause, so changes
                   ' made through the returned reference are changes to the registered condition.
                   Return where
               End Get
           End Property

           ''' <summary>
           ''' Example: on a clause with no conditions, the first read of Obra_Proc fails the
           ''' ContainsKey test, builds a condition, and adds it, leaving one entry. A second read
           ''' passes the test and returns that entry, so the count stays at one.
           ''' </summary>
           Public ReadOnly Property Obra_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("Obra_Proc") Then
                       where = Me._clause.JoinConditions("Obra_Proc")
                   Else
                       where = New JoinCondition("Obra_Proc", Parameters.Obra_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           ''' <summary>
           ''' Num_Proc and NumParc_Proc use different keys, so reading both registers two separate
           ''' conditions. They never replace each other.
           ''' </summary>
           Public ReadOnly Property Num_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("Num_Proc") Then
                       where = Me._clause.JoinConditions("Num_Proc")
                   Else
                       where = New JoinCondition("Num_Proc", Parameters.Num_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           Public ReadOnly Property NumParc_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("NumParc_Proc") Then
                       where = Me._clause.JoinConditions("NumParc_Proc")
                   Else
                       where = New JoinCondition("NumParc_Proc", Parameters.NumParc_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           ''' <summary>
           ''' The Equal operand is only the value given when the condition is created. The getter
           ''' never sets it again, so a later read returns whatever the condition holds at that
           ''' point.
           ''' </summary>
           Public ReadOnly Property DtVencParc_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("DtVencParc_Proc") Then
                       where = Me._clause.JoinConditions("DtVencParc_Proc")
                   Else
                       where = New JoinCondition("DtVencParc_Proc", Parameters.DtVencParc_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           Public ReadOnly Property DtPagParc_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("DtPagParc_Proc") Then
                       where = Me._clause.JoinConditions("DtPagParc_Proc")
                   Else
                       where = New JoinCondition("DtPagParc_Proc", Parameters.DtPagParc_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           ''' <summary>
           ''' ValorParc_Proc takes its parameter from Parameters.ValorParc_Proc only when first
           ''' created. Later reads do not consult Parameters again for this key.
           ''' </summary>
           Public ReadOnly Property ValorParc_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("ValorParc_Proc") Then
                       where = Me._clause.JoinConditions("ValorParc_Proc")
                   Else
                       where = New JoinCondition("ValorParc_Proc", Parameters.ValorParc_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           Public ReadOnly Property ProvParc_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("ProvParc_Proc") Then
                       where = Me._clause.JoinConditions("ProvParc_Proc")
                   Else
                       where = New JoinCondition("ProvParc_Proc", Parameters.ProvParc_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           Public ReadOnly Property VlDocFisc_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("VlDocFisc_Proc") Then
                       where = Me._clause.JoinConditions("VlDocFisc_Proc")
                   Else
                       where = New JoinCondition("VlDocFisc_Proc", Parameters.VlDocFisc_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           ''' <summary>
           ''' The key keeps the lowercase "proc" exactly as written in this literal. Identifier
           ''' casing does not matter in Visual Basic, but the string is passed as-is to the lookup
           ''' and to the new condition.
           ''' </summary>
           Public ReadOnly Property StatusParc_proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("StatusParc_proc") Then
                       where = Me._clause.JoinConditions("StatusParc_proc")
                   Else
                       where = New JoinCondition("StatusParc_proc", Parameters.StatusParc_proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           Public ReadOnly Property BanContParc_proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("BanContParc_proc") Then
                       where = Me._clause.JoinConditions("BanContParc_proc")
                   Else
                       where = New JoinCondition("BanContParc_proc", Parameters.BanContParc_proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           ''' <summary>
           ''' Reading Conta_Proc has the side effect of adding a condition to the clause the first
           ''' time. Merely inspecting this property therefore changes the clause's contents.
           ''' </summary>
           Public ReadOnly Property Conta_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("Conta_Proc") Then
                       where = Me._clause.JoinConditions("Conta_Proc")
                   Else
                       where = New JoinCondition("Conta_Proc", Parameters.Conta_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           Public ReadOnly Property TipopagParc_proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("TipopagParc_proc") Then
                       where = Me._clause.JoinConditions("TipopagParc_proc")
                   Else
                       where = New JoinCondition("TipopagParc_proc", Parameters.TipopagParc_proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           Public ReadOnly Property PrioParc_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("PrioParc_Proc") Then
                       where = Me._clause.JoinConditions("PrioParc_Proc")
                   Else
                       where = New JoinCondition("PrioParc_Proc", Parameters.PrioParc_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           ''' <summary>
           ''' UsrConfDt_Proc, UsrConfVl_Proc and UsrConfQdade_Proc each register under their own
           ''' literal key. Reading all three adds three entries, one per key.
           ''' </summary>
           Public ReadOnly Property UsrConfDt_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("UsrConfDt_Proc") Then
                       where = Me._clause.JoinConditions("UsrConfDt_Proc")
                   Else
                       where = New JoinCondition("UsrConfDt_Proc", Parameters.UsrConfDt_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           Public ReadOnly Property UsrConfVl_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("UsrConfVl_Proc") Then
                       where = Me._clause.JoinConditions("UsrConfVl_Proc")
                   Else
                       where = New JoinCondition("UsrConfVl_Proc", Parameters.UsrConfVl_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           Public ReadOnly Property UsrConfQdade_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("UsrConfQdade_Proc") Then
                       where = Me._clause.JoinConditions("UsrConfQdade_Proc")
                   Else
                       where = New JoinCondition("UsrConfQdade_Proc", Parameters.UsrConfQdade_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           ''' <summary>
           ''' This property shares its name with the JoinClause property UsrConfEmiss_Proc, but
           ''' works differently. It looks in and adds to the wrapped clause on every read, instead
           ''' of caching the result in a field of its own.
           ''' </summary>
           Public ReadOnly Property UsrConfEmiss_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("UsrConfEmiss_Proc") Then
                       where = Me._clause.JoinConditions("UsrConfEmiss_Proc")
                   Else
                       where = New JoinCondition("UsrConfEmiss_Proc", Parameters.UsrConfEmiss_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           Public ReadOnly Property Conf_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("Conf_Proc") Then
                       where = Me._clause.JoinConditions("Conf_Proc")
                   Else
                       where = New JoinCondition("Conf_Proc", Parameters.Conf_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           ''' <summary>
           ''' Conf_Proc and ConfEmissao_Proc are distinct keys. A condition registered under one is
           ''' never returned for the other.
           ''' </summary>
           Public ReadOnly Property ConfEmissao_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("ConfEmissao_Proc") Then
                       where = Me._clause.JoinConditions("ConfEmissao_Proc")
                   Else
                       where = New JoinCondition("ConfEmissao_Proc", Parameters.ConfEmissao_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           Public ReadOnly Property TipoChq_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("TipoChq_Proc") Then
                       where = Me._clause.JoinConditions("TipoChq_Proc")
                   Else
                       where = New JoinCondition("TipoChq_Proc", Parameters.TipoChq_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           Public ReadOnly Property ChqNome_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("ChqNome_Proc") Then
                       where = Me._clause.JoinConditions("ChqNome_Proc")
                   Else
                       where = New JoinCondition("ChqNome_Proc", Parameters.ChqNome_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           Public ReadOnly Property AcrescParc_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("AcrescParc_Proc") Then
                       where = Me._clause.JoinConditions("AcrescParc_Proc")
                   Else
                       where = New JoinCondition("AcrescParc_Proc", Parameters.AcrescParc_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           Public ReadOnly Property DescParc_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("DescParc_Proc") Then
                       where = Me._clause.JoinConditions("DescParc_Proc")
                   Else
                       where = New JoinCondition("DescParc_Proc", Parameters.DescParc_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           ''' <summary>
           ''' The ContainsKey test and the add run one after the other with nothing in between. One
           ''' read therefore adds at most one condition for "DocEntreg_Proc".
           ''' </summary>
           Public ReadOnly Property DocEntreg_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("DocEntreg_Proc") Then
                       where = Me._clause.JoinConditions("DocEntreg_Proc")
                   Else
                       where = New JoinCondition("DocEntreg_Proc", Parameters.DocEntreg_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           Public ReadOnly Property DataConfDt_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("DataConfDt_Proc") Then
                       where = Me._clause.JoinConditions("DataConfDt_Proc")
                   Else
                       where = New JoinCondition("DataConfDt_Proc", Parameters.DataConfDt_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           Public ReadOnly Property DataConfVl_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("DataConfVl_Proc") Then
                       where = Me._clause.JoinConditions("DataConfVl_Proc")
                   Else
                       where = New JoinCondition("DataConfVl_Proc", Parameters.DataConfVl_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           Public ReadOnly Property DataConfQdade_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("DataConfQdade_Proc") Then
                       where = Me._clause.JoinConditions("DataConfQdade_Proc")
                   Else
                       where = New JoinCondition("DataConfQdade_Proc", Parameters.DataConfQdade_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           ''' <summary>
           ''' CodigoBarra_Proc builds its condition with the same arguments as the others, apart
           ''' from the name and the matching Parameters member, so adding the next property means
           ''' repeating these three lines with a new key.
           ''' </summary>
           Public ReadOnly Property CodigoBarra_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("CodigoBarra_Proc") Then
                       where = Me._clause.JoinConditions("CodigoBarra_Proc")
                   Else
                       where = New JoinCondition("CodigoBarra_Proc", Parameters.CodigoBarra_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property

           ''' <summary>
           ''' StatusBoleto_Proc gets the same get-or-create treatment. Its first read on a clause
           ''' adds the "StatusBoleto_Proc" entry, and every later read returns that entry
           ''' unchanged.
           ''' </summary>
           Public ReadOnly Property StatusBoleto_Proc() As JoinCondition
               Get
                   Dim where As JoinCondition = Nothing
                   If Me._clause.JoinConditions.ContainsKey("StatusBoleto_Proc") Then
                       where = Me._clause.JoinConditions("StatusBoleto_Proc")
                   Else
                       where = New JoinCondition("StatusBoleto_Proc", Parameters.StatusBoleto_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Parc_Proc")
                       Me._clause.AddJoinCondition(where)
                   End If
                   Return where
               End Get
           End Property


       End Class

   End Class
#End Region
End Class
