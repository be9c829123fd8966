' Builds and hands back the join conditions for the columns of the Rescisao entity, one property
' per column, so that a query's join clause can filter on them. TearOffJoinParameter wraps a
' single JoinParameter. Each of its properties looks in that parameter's JoinConditions dictionary
' under the column name, and only when the key is absent creates an Equal condition bound to the
' matching _Rescisao.Parameters entry and registers it through AddJoinCondition. JoinClause
' exposes more column properties that take their condition from TearOff on the first read and keep
' it in a per-column field, so later reads skip TearOff. The JoinParameter passed to the
' constructor is the state every TearOff property shares and grows.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Rescisao
	Inherits SqlClientEntity

#Region "Where Clause"
   Partial Public Class JoinClause

       <System.Runtime.InteropServices.ComVisible(False)>
       Partial Public Class TearOffJoinParameter

           ''' <summary>
           ''' The wrapped join parameter. The constructor sets it and nothing in this class
           ''' reassigns it. Every property below reads its JoinConditions and adds to it, so all
           ''' conditions created through one TearOffJoinParameter build up on this single object.
           ''' </summary>
           Private _clause As JoinParameter

           ''' <summary>
           ''' Stores the given JoinParameter without checking it. If Nothing is passed,
           ''' construction still succeeds, and the NullReferenceException only appears when a
           ''' property first reads _clause.JoinConditions.
           ''' </summary>
           Public Sub New(ByVal clause As JoinParameter)
               Me._clause = clause
           End Sub

           ''' <summary>
           ''' Get-or-create for NumCapRH_Res. The lookup key and the name given to a new condition
           ''' are the same literal. A later read therefore finds the condition made by an earlier
           ''' one only as long as AddJoinCondition files it under that name, so keep the two
           ''' strings identical when renaming.
           ''' </summary>
           Public ReadOnly Property NumCapRH_Res() As JoinCondition
               Get
                   Dim where As JoinCondition
                   ' The key is checked first so that an existing condition, with whatever state
                   ' callers have already put on it, is returned as is rather than replaced by a
                   ' fresh default.
                   If Me._clause.JoinConditions.ContainsKey("NumCapRH_Res") Then
                       where = Me._clause.JoinConditions("NumCapRH_Res")
                   Else
                       ' Trace on an empty JoinParameter: ContainsKey is false, so a condition
                       ' named NumCapRH_Res is built with parameter
                       ' _Rescisao.Parameters.NumCapRH_Res and operator
                       ' WhereParameter.Operand.Equal. The other arguments are the same fixed
                       ' values used by every property here.
                       where = New JoinCondition("NumCapRH_Res", _Rescisao.Parameters.NumCapRH_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                       ' Registering before returning puts the new condition into the
                       ' JoinParameter and not just into the caller's hands. Without this call,
                       ' nothing here would add it to JoinConditions, and each read would build
                       ' another detached condition.
                       Me._clause.AddJoinCondition(where)
                   End If

                   ' Both branches meet here, so the caller gets either the stored condition or
                   ' the one just registered, never a second copy made on top of a stored one.
                   Return where
               End Get
           End Property

           ''' <summary>
           ''' Same get-or-create rule keyed by Num_Res. A first read on a fresh JoinParameter adds
           ''' one condition. A second read takes the ContainsKey branch and returns that stored one
           ''' instead of adding another.
           ''' </summary>
           Public ReadOnly Property Num_Res() As JoinCondition
               Get
                   Dim where As JoinCondition
                   ' Only this key decides between reuse and creation. A condition stored under a
                   ' different spelling is not seen, and a second Num_Res condition would be
                   ' created.
                   If Me._clause.JoinConditions.ContainsKey("Num_Res") Then
                       where = Me._clause.JoinConditions("Num_Res")
                   Else
                       where = New JoinCondition("Num_Res", _Rescisao.Parameters.Num_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property

           ''' <summary>
           ''' Returns the DataRescisao_Res condition, creating and registering it with the Equal
           ''' operand only when JoinConditions has no entry of that name yet.
           ''' </summary>
           Public ReadOnly Property DataRescisao_Res() As JoinCondition
               Get
                   Dim where As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey("DataRescisao_Res") Then
                       where = Me._clause.JoinConditions("DataRescisao_Res")
                   Else
                       ' The parameter comes from _Rescisao.Parameters.DataRescisao_Res. Changing
                       ' the column here without changing the key above would make the lookup and
                       ' the created condition disagree.
                       where = New JoinCondition("DataRescisao_Res", _Rescisao.Parameters.DataRescisao_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property

           ''' <summary>
           ''' Get-or-create for DataAviso_Res on the shared JoinParameter. Reading it never removes
           ''' or resets an existing condition.
           ''' </summary>
           Public ReadOnly Property DataAviso_Res() As JoinCondition
               Get
                   Dim where As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey("DataAviso_Res") Then
                       where = Me._clause.JoinConditions("DataAviso_Res")
                   Else
                       where = New JoinCondition("DataAviso_Res", _Rescisao.Parameters.DataAviso_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property

           ''' <summary>
           ''' QtdeFerias_Res follows the same lookup-then-register sequence. The order matters,
           ''' because creating before the check would replace a condition callers had already set
           ''' up.
           ''' </summary>
           Public ReadOnly Property QtdeFerias_Res() As JoinCondition
               Get
                   Dim where As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey("QtdeFerias_Res") Then
                       where = Me._clause.JoinConditions("QtdeFerias_Res")
                   Else
                       where = New JoinCondition("QtdeFerias_Res", _Rescisao.Parameters.QtdeFerias_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property

           ''' <summary>
           ''' Returns the ValorTetoINSS_Res condition, adding a default Equal condition to the join
           ''' parameter on the first read only.
           ''' </summary>
           Public ReadOnly Property ValorTetoINSS_Res() As JoinCondition
               Get
                   Dim where As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey("ValorTetoINSS_Res") Then
                       where = Me._clause.JoinConditions("ValorTetoINSS_Res")
                   Else
                       where = New JoinCondition("ValorTetoINSS_Res", _Rescisao.Parameters.ValorTetoINSS_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property

           ''' <summary>
           ''' Get-or-create for IndenizacaoAviso_Res. The key literal, the name argument and the
           ''' Parameters member all carry the same column name.
           ''' </summary>
           Public ReadOnly Property IndenizacaoAviso_Res() As JoinCondition
               Get
                   Dim where As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey("IndenizacaoAviso_Res") Then
                       where = Me._clause.JoinConditions("IndenizacaoAviso_Res")
                   Else
                       where = New JoinCondition("IndenizacaoAviso_Res", _Rescisao.Parameters.IndenizacaoAviso_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property

           ''' <summary>
           ''' Aviso_Res condition. After the first read, this property leaves JoinConditions
           ''' unchanged however many times it is read again.
           ''' </summary>
           Public ReadOnly Property Aviso_Res() As JoinCondition
               Get
                   Dim where As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey("Aviso_Res") Then
                       where = Me._clause.JoinConditions("Aviso_Res")
                   Else
                       ' New conditions here are built exactly like the others in this class: same
                       ' operand, flag, empty third argument and trailing "Rescisao" argument.
                       ' Only the column name and Parameters member differ.
                       where = New JoinCondition("Aviso_Res", _Rescisao.Parameters.Aviso_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property

           ''' <summary>
           ''' Get-or-create for AvisoIndenizado_Res, keyed by that exact name in the wrapped
           ''' parameter's dictionary.
           ''' </summary>
           Public ReadOnly Property AvisoIndenizado_Res() As JoinCondition
               Get
                   Dim where As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey("AvisoIndenizado_Res") Then
                       where = Me._clause.JoinConditions("AvisoIndenizado_Res")
                   Else
                       where = New JoinCondition("AvisoIndenizado_Res", _Rescisao.Parameters.AvisoIndenizado_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property

           ''' <summary>
           ''' Returns the QtdeDiasAviso_Res condition from JoinConditions, or registers a new Equal
           ''' condition for it when the key is missing.
           ''' </summary>
           Public ReadOnly Property QtdeDiasAviso_Res() As JoinCondition
               Get
                   Dim where As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey("QtdeDiasAviso_Res") Then
                       where = Me._clause.JoinConditions("QtdeDiasAviso_Res")
                   Else
                       where = New JoinCondition("QtdeDiasAviso_Res", _Rescisao.Parameters.QtdeDiasAviso_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property

           ''' <summary>
           ''' IndMesConvencao_Res follows the same get-or-create pattern. Registration happens
           ''' through AddJoinCondition, not by writing to the dictionary directly.
           ''' </summary>
           Public ReadOnly Property IndMesConvencao_Res() As JoinCondition
               Get
                   Dim where As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey("IndMesConvencao_Res") Then
                       where = Me._clause.JoinConditions("IndMesConvencao_Res")
                   Else
                       where = New JoinCondition("IndMesConvencao_Res", _Rescisao.Parameters.IndMesConvencao_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property

           ''' <summary>
           ''' Get-or-create for FimContratoExperiencia_Res on the shared JoinParameter.
           ''' </summary>
           Public ReadOnly Property FimContratoExperiencia_Res() As JoinCondition
               Get
                   Dim where As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey("FimContratoExperiencia_Res") Then
                       where = Me._clause.JoinConditions("FimContratoExperiencia_Res")
                   Else
                       where = New JoinCondition("FimContratoExperiencia_Res", _Rescisao.Parameters.FimContratoExperiencia_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property

           ''' <summary>
           ''' Returns the stored ValorAdiantamento_Res condition if present. Otherwise it builds
           ''' one bound to _Rescisao.Parameters.ValorAdiantamento_Res and registers it.
           ''' </summary>
           Public ReadOnly Property ValorAdiantamento_Res() As JoinCondition
               Get
                   Dim where As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey("ValorAdiantamento_Res") Then
                       where = Me._clause.JoinConditions("ValorAdiantamento_Res")
                   Else
                       where = New JoinCondition("ValorAdiantamento_Res", _Rescisao.Parameters.ValorAdiantamento_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property

           ''' <summary>
           ''' ValorFGTSAnt_Res condition. The ContainsKey test makes repeated reads return the
           ''' stored entry rather than piling up new ones.
           ''' </summary>
           Public ReadOnly Property ValorFGTSAnt_Res() As JoinCondition
               Get
                   Dim where As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey("ValorFGTSAnt_Res") Then
                       where = Me._clause.JoinConditions("ValorFGTSAnt_Res")
                   Else
                       where = New JoinCondition("ValorFGTSAnt_Res", _Rescisao.Parameters.ValorFGTSAnt_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property

           ''' <summary>
           ''' Get-or-create for ValorFGTSMulta_Res, keyed by the column name string.
           ''' </summary>
           Public ReadOnly Property ValorFGTSMulta_Res() As JoinCondition
               Get
                   Dim where As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey("ValorFGTSMulta_Res") Then
                       where = Me._clause.JoinConditions("ValorFGTSMulta_Res")
                   Else
                       where = New JoinCondition("ValorFGTSMulta_Res", _Rescisao.Parameters.ValorFGTSMulta_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property

           ''' <summary>
           ''' Returns the QtdeHoraTrab_Res condition, creating it with the Equal operand the first
           ''' time the key is absent.
           ''' </summary>
           Public ReadOnly Property QtdeHoraTrab_Res() As JoinCondition
               Get
                   Dim where As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey("QtdeHoraTrab_Res") Then
                       where = Me._clause.JoinConditions("QtdeHoraTrab_Res")
                   Else
                       where = New JoinCondition("QtdeHoraTrab_Res", _Rescisao.Parameters.QtdeHoraTrab_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property

           ''' <summary>
           ''' Get-or-create for ValorSalario_Res. Any condition already registered under this name
           ''' is handed back untouched.
           ''' </summary>
           Public ReadOnly Property ValorSalario_Res() As JoinCondition
               Get
                   Dim where As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey("ValorSalario_Res") Then
                       where = Me._clause.JoinConditions("ValorSalario_Res")
                   Else
                       where = New JoinCondition("ValorSalario_Res", _Rescisao.Parameters.ValorSalario_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property

           ''' <summary>
           ''' ValorMedias_Res follows the same lookup-then-register sequence against the wrapped
           ''' JoinParameter.
           ''' </summary>
           Public ReadOnly Property ValorMedias_Res() As JoinCondition
               Get
                   Dim where As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey("ValorMedias_Res") Then
                       where = Me._clause.JoinConditions("ValorMedias_Res")
                   Else
                       where = New JoinCondition("ValorMedias_Res", _Rescisao.Parameters.ValorMedias_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property

           ''' <summary>
           ''' Last TearOff column, Semana_Res. It behaves like the others: reuse on a key hit,
           ''' otherwise create, register and return.
           ''' </summary>
           Public ReadOnly Property Semana_Res() As JoinCondition
               Get
                   Dim where As JoinCondition
                   If Me._clause.JoinConditions.ContainsKey("Semana_Res") Then
                       where = Me._clause.JoinConditions("Semana_Res")
                   Else
                       where = New JoinCondition("Semana_Res", _Rescisao.Parameters.Semana_Res, "", WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                       ' Registration goes through AddJoinCondition here too, so whatever
                       ' bookkeeping that method does applies to this column as well.
                       Me._clause.AddJoinCondition(where)
                   End If

                   Return where
               End Get
           End Property


       End Class

       ''' <summary>
       ''' Caches the ValorBaseFerias_Res condition in _ValorBaseFerias_Res_J. On the first read the
       ''' field is Nothing, so TearOff.ValorBaseFerias_Res is stored and returned. On the second
       ''' read the field is set and comes back without touching TearOff.
       ''' </summary>
       Public ReadOnly Property ValorBaseFerias_Res() As JoinCondition
           Get
               ' Nothing is the only "not yet fetched" marker. If TearOff ever returns Nothing,
               ' the field stays empty and the next read asks TearOff again.
               If Me._ValorBaseFerias_Res_J Is Nothing Then
                   ' Assigning the field before returning is what makes later reads skip TearOff.
                   ' Dropping the assignment would send every read back through TearOff.
                   Me._ValorBaseFerias_Res_J = TearOff.ValorBaseFerias_Res
               End If

               ' Returns the cached field, which after the first fetch is the same reference on
               ' every read until something else changes the field.
               Return Me._ValorBaseFerias_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Lazily fetches ValorBaseDecTerc_Res from TearOff once and keeps it in
       ''' _ValorBaseDecTerc_Res_J for later reads.
       ''' </summary>
       Public ReadOnly Property ValorBaseDecTerc_Res() As JoinCondition
           Get
               If Me._ValorBaseDecTerc_Res_J Is Nothing Then
                   Me._ValorBaseDecTerc_Res_J = TearOff.ValorBaseDecTerc_Res
               End If

               Return Me._ValorBaseDecTerc_Res_J
           End Get
       End Property

       ''' <summary>
       ''' ValorFGTSDecTerc_Res uses the same fetch-once cache. The field is filled only while it is
       ''' Nothing.
       ''' </summary>
       Public ReadOnly Property ValorFGTSDecTerc_Res() As JoinCondition
           Get
               If Me._ValorFGTSDecTerc_Res_J Is Nothing Then
                   Me._ValorFGTSDecTerc_Res_J = TearOff.ValorFGTSDecTerc_Res
               End If

               Return Me._ValorFGTSDecTerc_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Caches the Complementar_Res condition taken from TearOff on the first read.
       ''' </summary>
       Public ReadOnly Property Complementar_Res() As JoinCondition
           Get
               If Me._Complementar_Res_J Is Nothing Then
                   Me._Complementar_Res_J = TearOff.Complementar_Res
               End If

               Return Me._Complementar_Res_J
           End Get
       End Property

       ''' <summary>
       ''' NumProc_Res: the first read fills _NumProc_Res_J from TearOff, and later reads return
       ''' that field directly.
       ''' </summary>
       Public ReadOnly Property NumProc_Res() As JoinCondition
           Get
               If Me._NumProc_Res_J Is Nothing Then
                   Me._NumProc_Res_J = TearOff.NumProc_Res
               End If

               Return Me._NumProc_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Fetch-once cache for ValorIndenizacaoAviso_Res, held in its own _J field.
       ''' </summary>
       Public ReadOnly Property ValorIndenizacaoAviso_Res() As JoinCondition
           Get
               If Me._ValorIndenizacaoAviso_Res_J Is Nothing Then
                   Me._ValorIndenizacaoAviso_Res_J = TearOff.ValorIndenizacaoAviso_Res
               End If

               Return Me._ValorIndenizacaoAviso_Res_J
           End Get
       End Property

       ''' <summary>
       ''' TipoRes_Res is taken from TearOff only while _TipoRes_Res_J is Nothing.
       ''' </summary>
       Public ReadOnly Property TipoRes_Res() As JoinCondition
           Get
               If Me._TipoRes_Res_J Is Nothing Then
                   Me._TipoRes_Res_J = TearOff.TipoRes_Res
               End If

               Return Me._TipoRes_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Caches UsrCad_Res. Each column has a separate field, so reading one never fills another.
       ''' </summary>
       Public ReadOnly Property UsrCad_Res() As JoinCondition
           Get
               If Me._UsrCad_Res_J Is Nothing Then
                   Me._UsrCad_Res_J = TearOff.UsrCad_Res
               End If

               Return Me._UsrCad_Res_J
           End Get
       End Property

       ''' <summary>
       ''' DataCad_Res: lazy fetch from TearOff, then cached reads.
       ''' </summary>
       Public ReadOnly Property DataCad_Res() As JoinCondition
           Get
               If Me._DataCad_Res_J Is Nothing Then
                   Me._DataCad_Res_J = TearOff.DataCad_Res
               End If

               Return Me._DataCad_Res_J
           End Get
       End Property

       ''' <summary>
       ''' PorcAliqInss_Res is fetched from TearOff on the first read and kept in
       ''' _PorcAliqInss_Res_J.
       ''' </summary>
       Public ReadOnly Property PorcAliqInss_Res() As JoinCondition
           Get
               If Me._PorcAliqInss_Res_J Is Nothing Then
                   Me._PorcAliqInss_Res_J = TearOff.PorcAliqInss_Res
               End If

               Return Me._PorcAliqInss_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Fetch-once cache for ValorTribFGTSDecTerc_Res. Later reads do not consult TearOff.
       ''' </summary>
       Public ReadOnly Property ValorTribFGTSDecTerc_Res() As JoinCondition
           Get
               If Me._ValorTribFGTSDecTerc_Res_J Is Nothing Then
                   Me._ValorTribFGTSDecTerc_Res_J = TearOff.ValorTribFGTSDecTerc_Res
               End If

               Return Me._ValorTribFGTSDecTerc_Res_J
           End Get
       End Property

       ''' <summary>
       ''' PagarFGTSSefip_Res: the field is set from TearOff when empty and returned as is
       ''' afterward.
       ''' </summary>
       Public ReadOnly Property PagarFGTSSefip_Res() As JoinCondition
           Get
               If Me._PagarFGTSSefip_Res_J Is Nothing Then
                   Me._PagarFGTSSefip_Res_J = TearOff.PagarFGTSSefip_Res
               End If

               Return Me._PagarFGTSSefip_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Caches ValorSalFamilia_Res after its first TearOff read.
       ''' </summary>
       Public ReadOnly Property ValorSalFamilia_Res() As JoinCondition
           Get
               If Me._ValorSalFamilia_Res_J Is Nothing Then
                   Me._ValorSalFamilia_Res_J = TearOff.ValorSalFamilia_Res
               End If

               Return Me._ValorSalFamilia_Res_J
           End Get
       End Property

       ''' <summary>
       ''' TipoResContrato_Res follows the same lazy pattern, keyed by its own backing field.
       ''' </summary>
       Public ReadOnly Property TipoResContrato_Res() As JoinCondition
           Get
               If Me._TipoResContrato_Res_J Is Nothing Then
                   Me._TipoResContrato_Res_J = TearOff.TipoResContrato_Res
               End If

               Return Me._TipoResContrato_Res_J
           End Get
       End Property

       ''' <summary>
       ''' UsrGerGrrf_Res is fetched once from TearOff and then served from _UsrGerGrrf_Res_J.
       ''' </summary>
       Public ReadOnly Property UsrGerGrrf_Res() As JoinCondition
           Get
               If Me._UsrGerGrrf_Res_J Is Nothing Then
                   Me._UsrGerGrrf_Res_J = TearOff.UsrGerGrrf_Res
               End If

               Return Me._UsrGerGrrf_Res_J
           End Get
       End Property

       ''' <summary>
       ''' DataGerGrrf_Res: lazy fetch, with Nothing meaning not yet fetched.
       ''' </summary>
       Public ReadOnly Property DataGerGrrf_Res() As JoinCondition
           Get
               If Me._DataGerGrrf_Res_J Is Nothing Then
                   Me._DataGerGrrf_Res_J = TearOff.DataGerGrrf_Res
               End If

               Return Me._DataGerGrrf_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Caches EmpresaProc_Res from TearOff on first access.
       ''' </summary>
       Public ReadOnly Property EmpresaProc_Res() As JoinCondition
           Get
               If Me._EmpresaProc_Res_J Is Nothing Then
                   Me._EmpresaProc_Res_J = TearOff.EmpresaProc_Res
               End If

               Return Me._EmpresaProc_Res_J
           End Get
       End Property

       ''' <summary>
       ''' ObraProc_Res is read from TearOff only while its field is still Nothing.
       ''' </summary>
       Public ReadOnly Property ObraProc_Res() As JoinCondition
           Get
               If Me._ObraProc_Res_J Is Nothing Then
                   Me._ObraProc_Res_J = TearOff.ObraProc_Res
               End If

               Return Me._ObraProc_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Fetch-once cache for DataInicAviso_Res.
       ''' </summary>
       Public ReadOnly Property DataInicAviso_Res() As JoinCondition
           Get
               If Me._DataInicAviso_Res_J Is Nothing Then
                   Me._DataInicAviso_Res_J = TearOff.DataInicAviso_Res
               End If

               Return Me._DataInicAviso_Res_J
           End Get
       End Property

       ''' <summary>
       ''' ValorRemuneracao_Res is filled from TearOff on the first read, and the same reference is
       ''' returned on later reads.
       ''' </summary>
       Public ReadOnly Property ValorRemuneracao_Res() As JoinCondition
           Get
               If Me._ValorRemuneracao_Res_J Is Nothing Then
                   Me._ValorRemuneracao_Res_J = TearOff.ValorRemuneracao_Res
               End If

               Return Me._ValorRemuneracao_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Caches QtdeRemuneracao_Res in _QtdeRemuneracao_Res_J after the first TearOff call.
       ''' </summary>
       Public ReadOnly Property QtdeRemuneracao_Res() As JoinCondition
           Get
               If Me._QtdeRemuneracao_Res_J Is Nothing Then
                   Me._QtdeRemuneracao_Res_J = TearOff.QtdeRemuneracao_Res
               End If

               Return Me._QtdeRemuneracao_Res_J
           End Get
       End Property

       ''' <summary>
       ''' DataPgto_Res: lazy TearOff fetch, then cached reads.
       ''' </summary>
       Public ReadOnly Property DataPgto_Res() As JoinCondition
           Get
               If Me._DataPgto_Res_J Is Nothing Then
                   Me._DataPgto_Res_J = TearOff.DataPgto_Res
               End If

               Return Me._DataPgto_Res_J
           End Get
       End Property

       ''' <summary>
       ''' TipoSaldoSalario_Res is fetched once from TearOff and kept in its backing field.
       ''' </summary>
       Public ReadOnly Property TipoSaldoSalario_Res() As JoinCondition
           Get
               If Me._TipoSaldoSalario_Res_J Is Nothing Then
                   Me._TipoSaldoSalario_Res_J = TearOff.TipoSaldoSalario_Res
               End If

               Return Me._TipoSaldoSalario_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Caches TipoCalculoFalta_Res. The TearOff call happens only on a Nothing field.
       ''' </summary>
       Public ReadOnly Property TipoCalculoFalta_Res() As JoinCondition
           Get
               If Me._TipoCalculoFalta_Res_J Is Nothing Then
                   Me._TipoCalculoFalta_Res_J = TearOff.TipoCalculoFalta_Res
               End If

               Return Me._TipoCalculoFalta_Res_J
           End Get
       End Property

       ''' <summary>
       ''' ValorProvRemuneracao_Res follows the fetch-once pattern through
       ''' _ValorProvRemuneracao_Res_J.
       ''' </summary>
       Public ReadOnly Property ValorProvRemuneracao_Res() As JoinCondition
           Get
               If Me._ValorProvRemuneracao_Res_J Is Nothing Then
                   Me._ValorProvRemuneracao_Res_J = TearOff.ValorProvRemuneracao_Res
               End If

               Return Me._ValorProvRemuneracao_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Lazy cache for ValorDescRemuneracao_Res taken from TearOff.
       ''' </summary>
       Public ReadOnly Property ValorDescRemuneracao_Res() As JoinCondition
           Get
               If Me._ValorDescRemuneracao_Res_J Is Nothing Then
                   Me._ValorDescRemuneracao_Res_J = TearOff.ValorDescRemuneracao_Res
               End If

               Return Me._ValorDescRemuneracao_Res_J
           End Get
       End Property

       ''' <summary>
       ''' ValorMediasDecTerc_Res is read from TearOff once, then returned from its field.
       ''' </summary>
       Public ReadOnly Property ValorMediasDecTerc_Res() As JoinCondition
           Get
               If Me._ValorMediasDecTerc_Res_J Is Nothing Then
                   Me._ValorMediasDecTerc_Res_J = TearOff.ValorMediasDecTerc_Res
               End If

               Return Me._ValorMediasDecTerc_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Caches DescValeTransEntregue_Res after the first TearOff read.
       ''' </summary>
       Public ReadOnly Property DescValeTransEntregue_Res() As JoinCondition
           Get
               If Me._DescValeTransEntregue_Res_J Is Nothing Then
                   Me._DescValeTransEntregue_Res_J = TearOff.DescValeTransEntregue_Res
               End If

               Return Me._DescValeTransEntregue_Res_J
           End Get
       End Property

       ''' <summary>
       ''' QtdeDiasUteisTrab_Res: the field is filled from TearOff when Nothing, otherwise returned
       ''' directly.
       ''' </summary>
       Public ReadOnly Property QtdeDiasUteisTrab_Res() As JoinCondition
           Get
               If Me._QtdeDiasUteisTrab_Res_J Is Nothing Then
                   Me._QtdeDiasUteisTrab_Res_J = TearOff.QtdeDiasUteisTrab_Res
               End If

               Return Me._QtdeDiasUteisTrab_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Fetch-once cache for CAP_Res in _CAP_Res_J.
       ''' </summary>
       Public ReadOnly Property CAP_Res() As JoinCondition
           Get
               If Me._CAP_Res_J Is Nothing Then
                   Me._CAP_Res_J = TearOff.CAP_Res
               End If

               Return Me._CAP_Res_J
           End Get
       End Property

       ''' <summary>
       ''' DataSefip_Res is taken from TearOff on the first read and cached afterward.
       ''' </summary>
       Public ReadOnly Property DataSefip_Res() As JoinCondition
           Get
               If Me._DataSefip_Res_J Is Nothing Then
                   Me._DataSefip_Res_J = TearOff.DataSefip_Res
               End If

               Return Me._DataSefip_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Caches ValorFGTSExtrato_Res. Later reads skip TearOff.
       ''' </summary>
       Public ReadOnly Property ValorFGTSExtrato_Res() As JoinCondition
           Get
               If Me._ValorFGTSExtrato_Res_J Is Nothing Then
                   Me._ValorFGTSExtrato_Res_J = TearOff.ValorFGTSExtrato_Res
               End If

               Return Me._ValorFGTSExtrato_Res_J
           End Get
       End Property

       ''' <summary>
       ''' ValorMediasFeriasVenc_Res follows the lazy TearOff fetch with a per-column cache field.
       ''' </summary>
       Public ReadOnly Property ValorMediasFeriasVenc_Res() As JoinCondition
           Get
               If Me._ValorMediasFeriasVenc_Res_J Is Nothing Then
                   Me._ValorMediasFeriasVenc_Res_J = TearOff.ValorMediasFeriasVenc_Res
               End If

               Return Me._ValorMediasFeriasVenc_Res_J
           End Get
       End Property

       ''' <summary>
       ''' UsrAprov_Res is fetched once from TearOff and returned from _UsrAprov_Res_J thereafter.
       ''' </summary>
       Public ReadOnly Property UsrAprov_Res() As JoinCondition
           Get
               If Me._UsrAprov_Res_J Is Nothing Then
                   Me._UsrAprov_Res_J = TearOff.UsrAprov_Res
               End If

               Return Me._UsrAprov_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Caches DataAprov_Res on first access.
       ''' </summary>
       Public ReadOnly Property DataAprov_Res() As JoinCondition
           Get
               If Me._DataAprov_Res_J Is Nothing Then
                   Me._DataAprov_Res_J = TearOff.DataAprov_Res
               End If

               Return Me._DataAprov_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Aprovada_Res: the field is set from TearOff only while it is Nothing.
       ''' </summary>
       Public ReadOnly Property Aprovada_Res() As JoinCondition
           Get
               If Me._Aprovada_Res_J Is Nothing Then
                   Me._Aprovada_Res_J = TearOff.Aprovada_Res
               End If

               Return Me._Aprovada_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Lazy cache for Anexos_Res from TearOff.
       ''' </summary>
       Public ReadOnly Property Anexos_Res() As JoinCondition
           Get
               If Me._Anexos_Res_J Is Nothing Then
                   Me._Anexos_Res_J = TearOff.Anexos_Res
               End If

               Return Me._Anexos_Res_J
           End Get
       End Property

       ''' <summary>
       ''' QtdeDiasUteis_Res is cached separately from QtdeDiasUteisTrab_Res, and each has its own
       ''' field.
       ''' </summary>
       Public ReadOnly Property QtdeDiasUteis_Res() As JoinCondition
           Get
               If Me._QtdeDiasUteis_Res_J Is Nothing Then
                   Me._QtdeDiasUteis_Res_J = TearOff.QtdeDiasUteis_Res
               End If

               Return Me._QtdeDiasUteis_Res_J
           End Get
       End Property

       ''' <summary>
       ''' DataPrevistaPgto_Res: fetched once from TearOff, then served from its field.
       ''' </summary>
       Public ReadOnly Property DataPrevistaPgto_Res() As JoinCondition
           Get
               If Me._DataPrevistaPgto_Res_J Is Nothing Then
                   Me._DataPrevistaPgto_Res_J = TearOff.DataPrevistaPgto_Res
               End If

               Return Me._DataPrevistaPgto_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Caches ValorSalBase_Res after the first TearOff read.
       ''' </summary>
       Public ReadOnly Property ValorSalBase_Res() As JoinCondition
           Get
               If Me._ValorSalBase_Res_J Is Nothing Then
                   Me._ValorSalBase_Res_J = TearOff.ValorSalBase_Res
               End If

               Return Me._ValorSalBase_Res_J
           End Get
       End Property

       ''' <summary>
       ''' CodCargo_Res follows the fetch-once pattern through _CodCargo_Res_J.
       ''' </summary>
       Public ReadOnly Property CodCargo_Res() As JoinCondition
           Get
               If Me._CodCargo_Res_J Is Nothing Then
                   Me._CodCargo_Res_J = TearOff.CodCargo_Res
               End If

               Return Me._CodCargo_Res_J
           End Get
       End Property

       ''' <summary>
       ''' NumFunc_Res is fetched from TearOff on first access and cached.
       ''' </summary>
       Public ReadOnly Property NumFunc_Res() As JoinCondition
           Get
               If Me._NumFunc_Res_J Is Nothing Then
                   Me._NumFunc_Res_J = TearOff.NumFunc_Res
               End If

               Return Me._NumFunc_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Lazy cache for DataFimAviso_Res.
       ''' </summary>
       Public ReadOnly Property DataFimAviso_Res() As JoinCondition
           Get
               If Me._DataFimAviso_Res_J Is Nothing Then
                   Me._DataFimAviso_Res_J = TearOff.DataFimAviso_Res
               End If

               Return Me._DataFimAviso_Res_J
           End Get
       End Property

       ''' <summary>
       ''' QtdeAvisoPrevioTrab_Res: TearOff is called only while the field is Nothing.
       ''' </summary>
       Public ReadOnly Property QtdeAvisoPrevioTrab_Res() As JoinCondition
           Get
               If Me._QtdeAvisoPrevioTrab_Res_J Is Nothing Then
                   Me._QtdeAvisoPrevioTrab_Res_J = TearOff.QtdeAvisoPrevioTrab_Res
               End If

               Return Me._QtdeAvisoPrevioTrab_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Caches QtdeAvisoPrevioTrabDesc_Res in its own field, apart from the other QtdeAvisoPrevio
       ''' columns.
       ''' </summary>
       Public ReadOnly Property QtdeAvisoPrevioTrabDesc_Res() As JoinCondition
           Get
               If Me._QtdeAvisoPrevioTrabDesc_Res_J Is Nothing Then
                   Me._QtdeAvisoPrevioTrabDesc_Res_J = TearOff.QtdeAvisoPrevioTrabDesc_Res
               End If

               Return Me._QtdeAvisoPrevioTrabDesc_Res_J
           End Get
       End Property

       ''' <summary>
       ''' QtdeAvisoPrevioTrabInd_Res is fetched once from TearOff, then returned directly.
       ''' </summary>
       Public ReadOnly Property QtdeAvisoPrevioTrabInd_Res() As JoinCondition
           Get
               If Me._QtdeAvisoPrevioTrabInd_Res_J Is Nothing Then
                   Me._QtdeAvisoPrevioTrabInd_Res_J = TearOff.QtdeAvisoPrevioTrabInd_Res
               End If

               Return Me._QtdeAvisoPrevioTrabInd_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Fetch-once cache for QtdeAvisoPrevioInd_Res.
       ''' </summary>
       Public ReadOnly Property QtdeAvisoPrevioInd_Res() As JoinCondition
           Get
               If Me._QtdeAvisoPrevioInd_Res_J Is Nothing Then
                   Me._QtdeAvisoPrevioInd_Res_J = TearOff.QtdeAvisoPrevioInd_Res
               End If

               Return Me._QtdeAvisoPrevioInd_Res_J
           End Get
       End Property

       ''' <summary>
       ''' CodDep_Res is filled from TearOff on the first read and kept in _CodDep_Res_J.
       ''' </summary>
       Public ReadOnly Property CodDep_Res() As JoinCondition
           Get
               If Me._CodDep_Res_J Is Nothing Then
                   Me._CodDep_Res_J = TearOff.CodDep_Res
               End If

               Return Me._CodDep_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Caches NumReintegracao_Res after the first TearOff access.
       ''' </summary>
       Public ReadOnly Property NumReintegracao_Res() As JoinCondition
           Get
               If Me._NumReintegracao_Res_J Is Nothing Then
                   Me._NumReintegracao_Res_J = TearOff.NumReintegracao_Res
               End If

               Return Me._NumReintegracao_Res_J
           End Get
       End Property

       ''' <summary>
       ''' NumSeqAvPr_Res: lazy fetch, with Nothing as the only trigger for calling TearOff.
       ''' </summary>
       Public ReadOnly Property NumSeqAvPr_Res() As JoinCondition
           Get
               If Me._NumSeqAvPr_Res_J Is Nothing Then
                   Me._NumSeqAvPr_Res_J = TearOff.NumSeqAvPr_Res
               End If

               Return Me._NumSeqAvPr_Res_J
           End Get
       End Property

       ''' <summary>
       ''' DataProjetada_Res is read from TearOff once and cached.
       ''' </summary>
       Public ReadOnly Property DataProjetada_Res() As JoinCondition
           Get
               If Me._DataProjetada_Res_J Is Nothing Then
                   Me._DataProjetada_Res_J = TearOff.DataProjetada_Res
               End If

               Return Me._DataProjetada_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Caches BaseBrutaIRRF_Res from TearOff on first access.
       ''' </summary>
       Public ReadOnly Property BaseBrutaIRRF_Res() As JoinCondition
           Get
               If Me._BaseBrutaIRRF_Res_J Is Nothing Then
                   Me._BaseBrutaIRRF_Res_J = TearOff.BaseBrutaIRRF_Res
               End If

               Return Me._BaseBrutaIRRF_Res_J
           End Get
       End Property

       ''' <summary>
       ''' VlrDedIRRFPensao_Res follows the fetch-once pattern through its backing field.
       ''' </summary>
       Public ReadOnly Property VlrDedIRRFPensao_Res() As JoinCondition
           Get
               If Me._VlrDedIRRFPensao_Res_J Is Nothing Then
                   Me._VlrDedIRRFPensao_Res_J = TearOff.VlrDedIRRFPensao_Res
               End If

               Return Me._VlrDedIRRFPensao_Res_J
           End Get
       End Property

       ''' <summary>
       ''' IndicaCalculoIRRF_Res is taken from TearOff only while _IndicaCalculoIRRF_Res_J is
       ''' Nothing.
       ''' </summary>
       Public ReadOnly Property IndicaCalculoIRRF_Res() As JoinCondition
           Get
               If Me._IndicaCalculoIRRF_Res_J Is Nothing Then
                   Me._IndicaCalculoIRRF_Res_J = TearOff.IndicaCalculoIRRF_Res
               End If

               Return Me._IndicaCalculoIRRF_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Lazy cache for BaseBrutaIRRFDecterc_Res, separate from BaseBrutaIRRF_Res.
       ''' </summary>
       Public ReadOnly Property BaseBrutaIRRFDecterc_Res() As JoinCondition
           Get
               If Me._BaseBrutaIRRFDecterc_Res_J Is Nothing Then
                   Me._BaseBrutaIRRFDecterc_Res_J = TearOff.BaseBrutaIRRFDecterc_Res
               End If

               Return Me._BaseBrutaIRRFDecterc_Res_J
           End Get
       End Property

       ''' <summary>
       ''' VlrDedIRRFPensaoDecterc_Res is fetched once from TearOff and returned from its field
       ''' afterward.
       ''' </summary>
       Public ReadOnly Property VlrDedIRRFPensaoDecterc_Res() As JoinCondition
           Get
               If Me._VlrDedIRRFPensaoDecterc_Res_J Is Nothing Then
                   Me._VlrDedIRRFPensaoDecterc_Res_J = TearOff.VlrDedIRRFPensaoDecterc_Res
               End If

               Return Me._VlrDedIRRFPensaoDecterc_Res_J
           End Get
       End Property

       ''' <summary>
       ''' Last cached column, VlrDedIRRFDependente_Res. Its first read fills the field from
       ''' TearOff, and later reads return that field.
       ''' </summary>
       Public ReadOnly Property VlrDedIRRFDependente_Res() As JoinCondition
           Get
               If Me._VlrDedIRRFDependente_Res_J Is Nothing Then
                   Me._VlrDedIRRFDependente_Res_J = TearOff.VlrDedIRRFDependente_Res
               End If

               Return Me._VlrDedIRRFDependente_Res_J
           End Get
       End Property


   End Class

#End Region

End Class
