' Builds the per-column filter conditions for the _Sindicato entity's query, and holds one column
' field reference per column. WhereClause keeps a cached WhereParameter for each column. The first
' read of a column's property obtains the parameter through a shared TearOffWhereParameter, which
' (as shown for CodPes_Sind) builds an Equal condition and registers it on the entity's Query
' under the entity's current QuerySource. Later reads return the cached object. WhereClauseReset
' empties every cache and flushes the query's registered parameters, so cache and query stay in
' step only when filters are cleared through it. MyFields is a private holder of one
' UAUADODB.Field per column, read and written with no further logic.
#Region "Using directives"
Imports System
Imports System.Data
Imports System.Data.SqlClient


Imports Talledex.UAU.DAL
#End Region

Partial Public MustInherit Class _Sindicato
	Inherits SqlClientEntity

	#Region "Where Clause"
       <System.Runtime.InteropServices.ComVisible(False)> _
       Partial Public Class WhereClause

           ''' <summary>
           ''' One cached parameter per column. Nothing means no condition has been created for
           ''' that column since construction or the last WhereClauseReset. A non-Nothing value has
           ''' already been registered on the entity's query.
           ''' </summary>
           Private _CodPes_Sind_W As WhereParameter = Nothing
           ''' <summary>
           ''' Each of these fields follows the rule in the summary above. Their order matches the
           ''' property region and WhereClauseReset, which makes a missing entry easier to spot. A
           ''' new column needs a field here, a property below, a line in the reset and a
           ''' TearOffWhereParameter member of the same name, because the property reads TearOff by
           ''' that name.
           ''' </summary>
           Private _CodigoSind_Sind_W As WhereParameter = Nothing
           ''' <summary>
           ''' Keeps the NumMeses_Sin spelling used by its property and its reset line, and the
           ''' three must agree for the cache to be read and cleared.
           ''' </summary>
           Private _NumMeses_Sin_W As WhereParameter = Nothing
           Private _NumMesesMaior_Sind_W As WhereParameter = Nothing
           Private _PorcValeTrans_Sind_W As WhereParameter = Nothing
           Private _MaiorRemun_Sind_W As WhereParameter = Nothing
           Private _UsrCad_Sind_W As WhereParameter = Nothing
           Private _DataCad_Sind_W As WhereParameter = Nothing
           Private _Anexos_Sind_W As WhereParameter = Nothing
           Private _PorcAssist_Sind_W As WhereParameter = Nothing
           Private _TodosMesesFer_Sind_W As WhereParameter = Nothing
           Private _CalcSobreAqFer_Sind_W As WhereParameter = Nothing
           Private _AbonoAssid_Sind_W As WhereParameter = Nothing
           Private _MaiorRemHoraExt_Sind_W As WhereParameter = Nothing
           Private _PorcFatorDSR_Sind_W As WhereParameter = Nothing
           Private _DataDissidio_Sind_W As WhereParameter = Nothing
           Private _Tarefa_Sind_W As WhereParameter = Nothing
           Private _AssidHoraExt_Sind_W As WhereParameter = Nothing
           Private _PericulHoraExt_Sind_W As WhereParameter = Nothing
           Private _InsalubHoraExt_Sind_W As WhereParameter = Nothing
           Private _PorcReducaoValeTrans_Sind_W As WhereParameter = Nothing
           Private _TempoCompletado_Sind_W As WhereParameter = Nothing
           Private _QtdeAnoAvisoPrevio_Sind_W As WhereParameter = Nothing
           Private _QtdeHorasDia_Sind_W As WhereParameter = Nothing
           Private _QtdeHorasMensal_Sind_W As WhereParameter = Nothing
           Private _UsrAlt_Sind_W As WhereParameter = Nothing
           Private _DataAlt_Sind_W As WhereParameter = Nothing
           Private _AvisoPrevioNovo_Sind_W As WhereParameter = Nothing
           Private _AvisoPrevioDia_Sind_W As WhereParameter = Nothing
           Private _AvisoPrevioIndeniz_Sind_W As WhereParameter = Nothing
           Private _AvisoPrevioCompoeInd_Sind_W As WhereParameter = Nothing
           Private _FeriasConvencao_Sind_W As WhereParameter = Nothing
           Private _FolhaLicenca_Sind_W As WhereParameter = Nothing
           Private _ParametroQtde_Sind_W As WhereParameter = Nothing
           Private _TrctPortaria_Sind_W As WhereParameter = Nothing
           Private _MediaHoraExtraQtde_Sind_W As WhereParameter = Nothing
           Private _MediasAvisoPrevioSeparado_Sind_W As WhereParameter = Nothing
           Private _QtdeMesesAvisoPrevio_Sind_W As WhereParameter = Nothing
           Private _TarefaBaseHoraExtra_Sind_W As WhereParameter = Nothing
           Private _AvisoIndenizIntegralAcordo_Sind_W As WhereParameter = Nothing
           ''' <summary>
           ''' Last column in the list. The property region and WhereClauseReset both end with this
           ''' same name, so all three lists line up end to end.
           ''' </summary>
           Private _RemuneracaoUmTercoFer_Sind_W As WhereParameter = Nothing

           ''' <summary>
           ''' Target of every parameter built through TearOff; assigned once in the constructor
           ''' and never replaced.
           ''' </summary>
           Private _entity As BusinessEntity
           ''' <summary>
           ''' Nothing until TearOff is first read. WhereClauseReset does not clear it, so one
           ''' instance serves the clause for its whole life.
           ''' </summary>
           Private _tearOff As TearOffWhereParameter

           ''' <summary>
           ''' The entity is stored without a check. If it is Nothing, construction still succeeds,
           ''' and the first read of a WhereParameter property fails when TearOff reaches
           ''' _entity.Query.
           ''' </summary>
           Public Sub New(ByVal entity As BusinessEntity)
               Me._entity = entity
           End Sub

           ''' <summary>
           ''' Single route from the clause's cached properties to the query. Every property obtains
           ''' its parameter through this member, and the tear-off reaches back through its _clause
           ''' field to this clause's _entity.
           ''' </summary>
           Public ReadOnly Property TearOff() As TearOffWhereParameter
               Get
                   ' Built on first use and then reused, including after WhereClauseReset. It
                   ' holds no filter state of its own, only the clause reference.
                   If _tearOff Is Nothing Then
                       ' Me is passed so that parameters built by the tear-off are registered on
                       ' this clause's entity and no other.
                       _tearOff = New TearOffWhereParameter(Me)
                   End If
                   Return _tearOff
               End Get
           End Property

           #Region "WhereParameter properties"

           ''' <summary>
           ''' Returns the cached condition for this column, creating and registering it through
           ''' TearOff on the first read. Every property below follows the same pattern.
           ''' </summary>
           Public ReadOnly Property CodPes_Sind() As WhereParameter
               Get
                   ' This cache is what keeps one condition per column. TearOff registers a fresh
                   ' parameter on every read, so without this check every access would add
                   ' another condition to the query, even a read made only to inspect it.
                   If _CodPes_Sind_W Is Nothing Then
                       ' The first read is the one that registers the parameter with the entity's
                       ' query. Until then CodPes_Sind takes no part in the filter.
                       _CodPes_Sind_W = TearOff.CodPes_Sind
                   End If
                   ' Later reads return this same object, so a caller can fetch CodPes_Sind, set
                   ' it up, and fetch it again elsewhere to adjust the one registered condition
                   ' instead of adding a second.
                   Return _CodPes_Sind_W
               End Get
           End Property

           ''' <summary>
           ''' Same pattern as CodPes_Sind. Trace: the first read finds Nothing and registers
           ''' parameter A through TearOff, and a second read returns A. After WhereClauseReset the
           ''' field is Nothing again, so the next read registers a new parameter B.
           ''' </summary>
           Public ReadOnly Property CodigoSind_Sind() As WhereParameter
               Get
                   If _CodigoSind_Sind_W Is Nothing Then
                       ' Assignment and registration happen in one step, so any non-Nothing value
                       ' in a cache field has already been added to the query.
                       _CodigoSind_Sind_W = TearOff.CodigoSind_Sind
                   End If
                   Return _CodigoSind_Sind_W
               End Get
           End Property

           ''' <summary>
           ''' The field and property use NumMeses_Sin while their neighbours end in _Sind. The
           ''' TearOff member carries the same name, so a rename has to change both together.
           ''' </summary>
           Public ReadOnly Property NumMeses_Sin() As WhereParameter
               Get
                   If _NumMeses_Sin_W Is Nothing Then
                       _NumMeses_Sin_W = TearOff.NumMeses_Sin
                   End If
                   Return _NumMeses_Sin_W
               End Get
           End Property

           Public ReadOnly Property NumMesesMaior_Sind() As WhereParameter
               Get
                   ' A separate column from NumMeses_Sin with its own cache and TearOff member, so
                   ' filtering on both registers two parameters.
                   If _NumMesesMaior_Sind_W Is Nothing Then
                       _NumMesesMaior_Sind_W = TearOff.NumMesesMaior_Sind
                   End If
                   Return _NumMesesMaior_Sind_W
               End Get
           End Property

           ''' <summary>
           ''' PorcValeTrans_Sind and PorcReducaoValeTrans_Sind further down are separate columns.
           ''' Reading one does not fill or affect the other's cache.
           ''' </summary>
           Public ReadOnly Property PorcValeTrans_Sind() As WhereParameter
               Get
                   If _PorcValeTrans_Sind_W Is Nothing Then
                       _PorcValeTrans_Sind_W = TearOff.PorcValeTrans_Sind
                   End If
                   Return _PorcValeTrans_Sind_W
               End Get
           End Property

           Public ReadOnly Property MaiorRemun_Sind() As WhereParameter
               Get
                   If _MaiorRemun_Sind_W Is Nothing Then
                       _MaiorRemun_Sind_W = TearOff.MaiorRemun_Sind
                   End If
                   Return _MaiorRemun_Sind_W
               End Get
           End Property

           Public ReadOnly Property UsrCad_Sind() As WhereParameter
               Get
                   If _UsrCad_Sind_W Is Nothing Then
                       _UsrCad_Sind_W = TearOff.UsrCad_Sind
                   End If
                   Return _UsrCad_Sind_W
               End Get
           End Property

           Public ReadOnly Property DataCad_Sind() As WhereParameter
               Get
                   If _DataCad_Sind_W Is Nothing Then
                       _DataCad_Sind_W = TearOff.DataCad_Sind
                   End If
                   Return _DataCad_Sind_W
               End Get
           End Property

           ''' <summary>
           ''' Reading this property is enough to register its condition, even if the caller never
           ''' sets anything on the returned parameter.
           ''' </summary>
           Public ReadOnly Property Anexos_Sind() As WhereParameter
               Get
                   If _Anexos_Sind_W Is Nothing Then
                       _Anexos_Sind_W = TearOff.Anexos_Sind
                   End If
                   Return _Anexos_Sind_W
               End Get
           End Property

           Public ReadOnly Property PorcAssist_Sind() As WhereParameter
               Get
                   If _PorcAssist_Sind_W Is Nothing Then
                       _PorcAssist_Sind_W = TearOff.PorcAssist_Sind
                   End If
                   Return _PorcAssist_Sind_W
               End Get
           End Property

           Public ReadOnly Property TodosMesesFer_Sind() As WhereParameter
               Get
                   If _TodosMesesFer_Sind_W Is Nothing Then
                       _TodosMesesFer_Sind_W = TearOff.TodosMesesFer_Sind
                   End If
                   Return _TodosMesesFer_Sind_W
               End Get
           End Property

           Public ReadOnly Property CalcSobreAqFer_Sind() As WhereParameter
               Get
                   If _CalcSobreAqFer_Sind_W Is Nothing Then
                       _CalcSobreAqFer_Sind_W = TearOff.CalcSobreAqFer_Sind
                   End If
                   Return _CalcSobreAqFer_Sind_W
               End Get
           End Property

           Public ReadOnly Property AbonoAssid_Sind() As WhereParameter
               Get
                   If _AbonoAssid_Sind_W Is Nothing Then
                       _AbonoAssid_Sind_W = TearOff.AbonoAssid_Sind
                   End If
                   Return _AbonoAssid_Sind_W
               End Get
           End Property

           Public ReadOnly Property MaiorRemHoraExt_Sind() As WhereParameter
               Get
                   If _MaiorRemHoraExt_Sind_W Is Nothing Then
                       _MaiorRemHoraExt_Sind_W = TearOff.MaiorRemHoraExt_Sind
                   End If
                   Return _MaiorRemHoraExt_Sind_W
               End Get
           End Property

           Public ReadOnly Property PorcFatorDSR_Sind() As WhereParameter
               Get
                   If _PorcFatorDSR_Sind_W Is Nothing Then
                       _PorcFatorDSR_Sind_W = TearOff.PorcFatorDSR_Sind
                   End If
                   Return _PorcFatorDSR_Sind_W
               End Get
           End Property

           ''' <summary>
           ''' As with every property here, evaluating it in a debugger watch or passing it to
           ''' logging counts as a read. On the first such read it registers the condition.
           ''' </summary>
           Public ReadOnly Property DataDissidio_Sind() As WhereParameter
               Get
                   If _DataDissidio_Sind_W Is Nothing Then
                       _DataDissidio_Sind_W = TearOff.DataDissidio_Sind
                   End If
                   Return _DataDissidio_Sind_W
               End Get
           End Property

           ''' <summary>
           ''' Tarefa_Sind and TarefaBaseHoraExtra_Sind are distinct columns with separate caches
           ''' and separate TearOff members.
           ''' </summary>
           Public ReadOnly Property Tarefa_Sind() As WhereParameter
               Get
                   If _Tarefa_Sind_W Is Nothing Then
                       _Tarefa_Sind_W = TearOff.Tarefa_Sind
                   End If
                   Return _Tarefa_Sind_W
               End Get
           End Property

           Public ReadOnly Property AssidHoraExt_Sind() As WhereParameter
               Get
                   If _AssidHoraExt_Sind_W Is Nothing Then
                       _AssidHoraExt_Sind_W = TearOff.AssidHoraExt_Sind
                   End If
                   Return _AssidHoraExt_Sind_W
               End Get
           End Property

           Public ReadOnly Property PericulHoraExt_Sind() As WhereParameter
               Get
                   If _PericulHoraExt_Sind_W Is Nothing Then
                       _PericulHoraExt_Sind_W = TearOff.PericulHoraExt_Sind
                   End If
                   Return _PericulHoraExt_Sind_W
               End Get
           End Property

           Public ReadOnly Property InsalubHoraExt_Sind() As WhereParameter
               Get
                   If _InsalubHoraExt_Sind_W Is Nothing Then
                       _InsalubHoraExt_Sind_W = TearOff.InsalubHoraExt_Sind
                   End If
                   Return _InsalubHoraExt_Sind_W
               End Get
           End Property

           Public ReadOnly Property PorcReducaoValeTrans_Sind() As WhereParameter
               Get
                   If _PorcReducaoValeTrans_Sind_W Is Nothing Then
                       _PorcReducaoValeTrans_Sind_W = TearOff.PorcReducaoValeTrans_Sind
                   End If
                   Return _PorcReducaoValeTrans_Sind_W
               End Get
           End Property

           ''' <summary>
           ''' Reading a property repeatedly, for example inside a loop, registers only once: the
           ''' first read fills the cache and the rest return it.
           ''' </summary>
           Public ReadOnly Property TempoCompletado_Sind() As WhereParameter
               Get
                   If _TempoCompletado_Sind_W Is Nothing Then
                       _TempoCompletado_Sind_W = TearOff.TempoCompletado_Sind
                   End If
                   Return _TempoCompletado_Sind_W
               End Get
           End Property

           ''' <summary>
           ''' QtdeAnoAvisoPrevio_Sind and QtdeMesesAvisoPrevio_Sind are separate columns, each with
           ''' its own cached parameter.
           ''' </summary>
           Public ReadOnly Property QtdeAnoAvisoPrevio_Sind() As WhereParameter
               Get
                   If _QtdeAnoAvisoPrevio_Sind_W Is Nothing Then
                       _QtdeAnoAvisoPrevio_Sind_W = TearOff.QtdeAnoAvisoPrevio_Sind
                   End If
                   Return _QtdeAnoAvisoPrevio_Sind_W
               End Get
           End Property

           Public ReadOnly Property QtdeHorasDia_Sind() As WhereParameter
               Get
                   If _QtdeHorasDia_Sind_W Is Nothing Then
                       _QtdeHorasDia_Sind_W = TearOff.QtdeHorasDia_Sind
                   End If
                   Return _QtdeHorasDia_Sind_W
               End Get
           End Property

           Public ReadOnly Property QtdeHorasMensal_Sind() As WhereParameter
               Get
                   If _QtdeHorasMensal_Sind_W Is Nothing Then
                       _QtdeHorasMensal_Sind_W = TearOff.QtdeHorasMensal_Sind
                   End If
                   Return _QtdeHorasMensal_Sind_W
               End Get
           End Property

           Public ReadOnly Property UsrAlt_Sind() As WhereParameter
               Get
                   If _UsrAlt_Sind_W Is Nothing Then
                       _UsrAlt_Sind_W = TearOff.UsrAlt_Sind
                   End If
                   Return _UsrAlt_Sind_W
               End Get
           End Property

           Public ReadOnly Property DataAlt_Sind() As WhereParameter
               Get
                   If _DataAlt_Sind_W Is Nothing Then
                       _DataAlt_Sind_W = TearOff.DataAlt_Sind
                   End If
                   Return _DataAlt_Sind_W
               End Get
           End Property

           ''' <summary>
           ''' The AvisoPrevio properties that follow each cache independently. Filtering on several
           ''' of them adds one condition per column that is read.
           ''' </summary>
           Public ReadOnly Property AvisoPrevioNovo_Sind() As WhereParameter
               Get
                   If _AvisoPrevioNovo_Sind_W Is Nothing Then
                       _AvisoPrevioNovo_Sind_W = TearOff.AvisoPrevioNovo_Sind
                   End If
                   Return _AvisoPrevioNovo_Sind_W
               End Get
           End Property

           Public ReadOnly Property AvisoPrevioDia_Sind() As WhereParameter
               Get
                   If _AvisoPrevioDia_Sind_W Is Nothing Then
                       _AvisoPrevioDia_Sind_W = TearOff.AvisoPrevioDia_Sind
                   End If
                   Return _AvisoPrevioDia_Sind_W
               End Get
           End Property

           Public ReadOnly Property AvisoPrevioIndeniz_Sind() As WhereParameter
               Get
                   If _AvisoPrevioIndeniz_Sind_W Is Nothing Then
                       _AvisoPrevioIndeniz_Sind_W = TearOff.AvisoPrevioIndeniz_Sind
                   End If
                   Return _AvisoPrevioIndeniz_Sind_W
               End Get
           End Property

           Public ReadOnly Property AvisoPrevioCompoeInd_Sind() As WhereParameter
               Get
                   If _AvisoPrevioCompoeInd_Sind_W Is Nothing Then
                       _AvisoPrevioCompoeInd_Sind_W = TearOff.AvisoPrevioCompoeInd_Sind
                   End If
                   Return _AvisoPrevioCompoeInd_Sind_W
               End Get
           End Property

           Public ReadOnly Property FeriasConvencao_Sind() As WhereParameter
               Get
                   If _FeriasConvencao_Sind_W Is Nothing Then
                       _FeriasConvencao_Sind_W = TearOff.FeriasConvencao_Sind
                   End If
                   Return _FeriasConvencao_Sind_W
               End Get
           End Property

           Public ReadOnly Property FolhaLicenca_Sind() As WhereParameter
               Get
                   If _FolhaLicenca_Sind_W Is Nothing Then
                       _FolhaLicenca_Sind_W = TearOff.FolhaLicenca_Sind
                   End If
                   Return _FolhaLicenca_Sind_W
               End Get
           End Property

           ''' <summary>
           ''' Two conditions on one column, such as a lower and an upper bound, cannot come from
           ''' these properties, since each returns a single cached parameter. A second condition
           ''' has to be read from the TearOff member directly, which registers a new parameter on
           ''' every read.
           ''' </summary>
           Public ReadOnly Property ParametroQtde_Sind() As WhereParameter
               Get
                   If _ParametroQtde_Sind_W Is Nothing Then
                       _ParametroQtde_Sind_W = TearOff.ParametroQtde_Sind
                   End If
                   Return _ParametroQtde_Sind_W
               End Get
           End Property

           Public ReadOnly Property TrctPortaria_Sind() As WhereParameter
               Get
                   If _TrctPortaria_Sind_W Is Nothing Then
                       _TrctPortaria_Sind_W = TearOff.TrctPortaria_Sind
                   End If
                   Return _TrctPortaria_Sind_W
               End Get
           End Property

           Public ReadOnly Property MediaHoraExtraQtde_Sind() As WhereParameter
               Get
                   If _MediaHoraExtraQtde_Sind_W Is Nothing Then
                       _MediaHoraExtraQtde_Sind_W = TearOff.MediaHoraExtraQtde_Sind
                   End If
                   Return _MediaHoraExtraQtde_Sind_W
               End Get
           End Property

           Public ReadOnly Property MediasAvisoPrevioSeparado_Sind() As WhereParameter
               Get
                   If _MediasAvisoPrevioSeparado_Sind_W Is Nothing Then
                       _MediasAvisoPrevioSeparado_Sind_W = TearOff.MediasAvisoPrevioSeparado_Sind
                   End If
                   Return _MediasAvisoPrevioSeparado_Sind_W
               End Get
           End Property

           Public ReadOnly Property QtdeMesesAvisoPrevio_Sind() As WhereParameter
               Get
                   If _QtdeMesesAvisoPrevio_Sind_W Is Nothing Then
                       _QtdeMesesAvisoPrevio_Sind_W = TearOff.QtdeMesesAvisoPrevio_Sind
                   End If
                   Return _QtdeMesesAvisoPrevio_Sind_W
               End Get
           End Property

           Public ReadOnly Property TarefaBaseHoraExtra_Sind() As WhereParameter
               Get
                   If _TarefaBaseHoraExtra_Sind_W Is Nothing Then
                       _TarefaBaseHoraExtra_Sind_W = TearOff.TarefaBaseHoraExtra_Sind
                   End If
                   Return _TarefaBaseHoraExtra_Sind_W
               End Get
           End Property

           Public ReadOnly Property AvisoIndenizIntegralAcordo_Sind() As WhereParameter
               Get
                   If _AvisoIndenizIntegralAcordo_Sind_W Is Nothing Then
                       _AvisoIndenizIntegralAcordo_Sind_W = TearOff.AvisoIndenizIntegralAcordo_Sind
                   End If
                   Return _AvisoIndenizIntegralAcordo_Sind_W
               End Get
           End Property

           ''' <summary>
           ''' Last property in the region. WhereClauseReset also clears its field last.
           ''' </summary>
           Public ReadOnly Property RemuneracaoUmTercoFer_Sind() As WhereParameter
               Get
                   If _RemuneracaoUmTercoFer_Sind_W Is Nothing Then
                       _RemuneracaoUmTercoFer_Sind_W = TearOff.RemuneracaoUmTercoFer_Sind
                   End If
                   Return _RemuneracaoUmTercoFer_Sind_W
               End Get
           End Property

           #End Region

           ''' <summary>
           ''' Drops every cached condition so the clause starts over. Every declared _W field must
           ''' be listed here. One left out would survive the reset, and its property would keep
           ''' returning a parameter from before it. The TearOff instance is kept, since it holds
           ''' only the clause reference.
           ''' </summary>
           Public Sub WhereClauseReset()
               ' Clearing order does not matter here. Each assignment touches only its own field,
               ' and none of them reaches the query until the flush below.
               _CodPes_Sind_W = Nothing
               _CodigoSind_Sind_W = Nothing
               _NumMeses_Sin_W = Nothing
               _NumMesesMaior_Sind_W = Nothing
               _PorcValeTrans_Sind_W = Nothing
               _MaiorRemun_Sind_W = Nothing
               _UsrCad_Sind_W = Nothing
               _DataCad_Sind_W = Nothing
               _Anexos_Sind_W = Nothing
               _PorcAssist_Sind_W = Nothing
               _TodosMesesFer_Sind_W = Nothing
               _CalcSobreAqFer_Sind_W = Nothing
               _AbonoAssid_Sind_W = Nothing
               _MaiorRemHoraExt_Sind_W = Nothing
               _PorcFatorDSR_Sind_W = Nothing
               _DataDissidio_Sind_W = Nothing
               _Tarefa_Sind_W = Nothing
               _AssidHoraExt_Sind_W = Nothing
               _PericulHoraExt_Sind_W = Nothing
               _InsalubHoraExt_Sind_W = Nothing
               _PorcReducaoValeTrans_Sind_W = Nothing
               _TempoCompletado_Sind_W = Nothing
               _QtdeAnoAvisoPrevio_Sind_W = Nothing
               _QtdeHorasDia_Sind_W = Nothing
               _QtdeHorasMensal_Sind_W = Nothing
               _UsrAlt_Sind_W = Nothing
               _DataAlt_Sind_W = Nothing
               _AvisoPrevioNovo_Sind_W = Nothing
               _AvisoPrevioDia_Sind_W = Nothing
               _AvisoPrevioIndeniz_Sind_W = Nothing
               _AvisoPrevioCompoeInd_Sind_W = Nothing
               _FeriasConvencao_Sind_W = Nothing
               _FolhaLicenca_Sind_W = Nothing
               _ParametroQtde_Sind_W = Nothing
               _TrctPortaria_Sind_W = Nothing
               _MediaHoraExtraQtde_Sind_W = Nothing
               _MediasAvisoPrevioSeparado_Sind_W = Nothing
               _QtdeMesesAvisoPrevio_Sind_W = Nothing
               _TarefaBaseHoraExtra_Sind_W = Nothing
               _AvisoIndenizIntegralAcordo_Sind_W = Nothing
               ' After this line every property registers afresh on its next read. If _entity is
               ' Nothing, all fields are already cleared when the flush call below throws.
               _RemuneracaoUmTercoFer_Sind_W = Nothing

               ' Both steps are needed. The fields are cleared so the next property read goes
               ' back through TearOff and registers a new parameter, and the flush removes the
               ' ones already handed to the query. Without the flush, old conditions stay in
               ' place. Without the clearing, properties would keep returning parameters
               ' registered before the flush.
               Me._entity.Query.FlushWhereParameters()
           End Sub

           #Region "TearOff's"
           <System.Runtime.InteropServices.ComVisible(False)> _
           Partial Public class TearOffWhereParameter

			''' <summary>
			''' Back-reference to the owning clause. The getters reach the entity through the
			''' clause's private _entity field, which a nested class may read.
			''' </summary>
			Private _clause As WhereClause

			''' <summary>
			''' WhereClause.TearOff passes Me here, so on that path _clause always refers to the
			''' clause that created it.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				' No check is made on clause. A Nothing here surfaces only when a getter
				' dereferences Me._clause._entity.
				Me._clause = clause
			End Sub

			#Region "Where Clause Methods"

			''' <summary>
			''' The return type is written in full but is the type the clause fields hold, brought
			''' in by the Imports of Talledex.UAU.DAL. That is why WhereClause can store the result
			''' directly.
			''' </summary>
			Public ReadOnly Property CodPes_Sind() As Talledex.UAU.DAL.WhereParameter
				Get
					' Each read of this property builds a new Equal parameter for CodPes_Sind
					' and registers it, so two reads put two conditions on the same column
					' into the query. Use WhereClause.CodPes_Sind, which caches the first one,
					' unless a second condition is wanted.
					Dim where As WhereParameter = New WhereParameter("CodPes_Sind", Parameters.CodPes_Sind, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, before the caller sets anything
					' on the returned parameter. It is tied to whatever QuerySource the entity
					' has at the moment of the read.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' WhereParameter is a reference type, as the clause's Is Nothing checks
					' require. The caller therefore receives the same object that was passed to
					' AddWhereParemeter, not a separate instance.
					Return where
				End Get
			End Property

			#End Region	

		End Class
		#End Region	


       End Class

	#End Region	
	
       Partial Private Class MyFields
           ''' <summary>
           ''' Each property here reads or writes its backing field directly, with no validation or
           ''' conversion, and a Nothing assignment is stored as is. The names match the WhereClause
           ''' columns, so the two can be paired by name.
           ''' </summary>
           Public Property Tarefa_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _Tarefa_Sind = value
               End Set
               Get
                   Return _Tarefa_Sind
               End Get
           End Property
           ''' <summary>
           ''' The getter returns whatever was last assigned, or the backing field's default if
           ''' nothing has been assigned yet.
           ''' </summary>
           Public Property AssidHoraExt_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _AssidHoraExt_Sind = value
               End Set
               Get
                   Return _AssidHoraExt_Sind
               End Get
           End Property
           ''' <summary>
           ''' MyFields is a Private nested class, so only code inside _Sindicato can create an
           ''' instance or reach these properties.
           ''' </summary>
           Public Property PericulHoraExt_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _PericulHoraExt_Sind = value
               End Set
               Get
                   Return _PericulHoraExt_Sind
               End Get
           End Property
           Public Property InsalubHoraExt_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _InsalubHoraExt_Sind = value
               End Set
               Get
                   Return _InsalubHoraExt_Sind
               End Get
           End Property
           Public Property PorcReducaoValeTrans_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _PorcReducaoValeTrans_Sind = value
               End Set
               Get
                   Return _PorcReducaoValeTrans_Sind
               End Get
           End Property
           Public Property TempoCompletado_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _TempoCompletado_Sind = value
               End Set
               Get
                   Return _TempoCompletado_Sind
               End Get
           End Property
           Public Property QtdeAnoAvisoPrevio_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _QtdeAnoAvisoPrevio_Sind = value
               End Set
               Get
                   Return _QtdeAnoAvisoPrevio_Sind
               End Get
           End Property
           ''' <summary>
           ''' QtdeHorasDia_Sind and QtdeHorasMensal_Sind below are independent holders. Assigning
           ''' one leaves the other unchanged.
           ''' </summary>
           Public Property QtdeHorasDia_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _QtdeHorasDia_Sind = value
               End Set
               Get
                   Return _QtdeHorasDia_Sind
               End Get
           End Property
           Public Property QtdeHorasMensal_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _QtdeHorasMensal_Sind = value
               End Set
               Get
                   Return _QtdeHorasMensal_Sind
               End Get
           End Property
           Public Property UsrAlt_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _UsrAlt_Sind = value
               End Set
               Get
                   Return _UsrAlt_Sind
               End Get
           End Property
           ''' <summary>
           ''' Writing any of these properties changes only its own backing field. No other holder
           ''' is touched and nothing is sent to the query.
           ''' </summary>
           Public Property DataAlt_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _DataAlt_Sind = value
               End Set
               Get
                   Return _DataAlt_Sind
               End Get
           End Property
           Public Property AvisoPrevioNovo_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _AvisoPrevioNovo_Sind = value
               End Set
               Get
                   Return _AvisoPrevioNovo_Sind
               End Get
           End Property
           Public Property AvisoPrevioDia_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _AvisoPrevioDia_Sind = value
               End Set
               Get
                   Return _AvisoPrevioDia_Sind
               End Get
           End Property
           Public Property AvisoPrevioIndeniz_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _AvisoPrevioIndeniz_Sind = value
               End Set
               Get
                   Return _AvisoPrevioIndeniz_Sind
               End Get
           End Property
           Public Property AvisoPrevioCompoeInd_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _AvisoPrevioCompoeInd_Sind = value
               End Set
               Get
                   Return _AvisoPrevioCompoeInd_Sind
               End Get
           End Property
           Public Property FeriasConvencao_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _FeriasConvencao_Sind = value
               End Set
               Get
                   Return _FeriasConvencao_Sind
               End Get
           End Property
           Public Property FolhaLicenca_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _FolhaLicenca_Sind = value
               End Set
               Get
                   Return _FolhaLicenca_Sind
               End Get
           End Property
           ''' <summary>
           ''' Unlike ParametroQtde_Sind on WhereClause, reading this property has no side effects.
           ''' It returns the stored Field and registers no condition.
           ''' </summary>
           Public Property ParametroQtde_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _ParametroQtde_Sind = value
               End Set
               Get
                   Return _ParametroQtde_Sind
               End Get
           End Property
           Public Property TrctPortaria_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _TrctPortaria_Sind = value
               End Set
               Get
                   Return _TrctPortaria_Sind
               End Get
           End Property
           Public Property MediaHoraExtraQtde_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _MediaHoraExtraQtde_Sind = value
               End Set
               Get
                   Return _MediaHoraExtraQtde_Sind
               End Get
           End Property
           Public Property MediasAvisoPrevioSeparado_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _MediasAvisoPrevioSeparado_Sind = value
               End Set
               Get
                   Return _MediasAvisoPrevioSeparado_Sind
               End Get
           End Property
           Public Property QtdeMesesAvisoPrevio_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _QtdeMesesAvisoPrevio_Sind = value
               End Set
               Get
                   Return _QtdeMesesAvisoPrevio_Sind
               End Get
           End Property
           Public Property TarefaBaseHoraExtra_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _TarefaBaseHoraExtra_Sind = value
               End Set
               Get
                   Return _TarefaBaseHoraExtra_Sind
               End Get
           End Property
           Public Property AvisoIndenizIntegralAcordo_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _AvisoIndenizIntegralAcordo_Sind = value
               End Set
               Get
                   Return _AvisoIndenizIntegralAcordo_Sind
               End Get
           End Property
           ''' <summary>
           ''' Last holder. Like the others it has no side effects, so reading or writing it never
           ''' registers a filter, unlike the WhereClause property of the same name.
           ''' </summary>
           Public Property RemuneracaoUmTercoFer_Sind As UAUADODB.Field
               Set(ByVal value As UAUADODB.Field)
                   _RemuneracaoUmTercoFer_Sind = value
               End Set
               Get
                   Return _RemuneracaoUmTercoFer_Sind
               End Get
           End Property
           
        End Class
     
	 
End Class
