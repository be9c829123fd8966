' Builds and caches the join conditions for the ContasPagas columns through two nested classes.
' JoinClause gives one JoinCondition per column. It stores each one in a backing field on first
' read and gets it from its TearOff object. TearOffJoinParameter wraps one JoinParameter. For each
' column it returns the condition already held in that parameter's JoinConditions under the column
' name. If there is none, it builds a new one with the Equal operand, the column's entry from
' Parameters and the string "ContasPagas", adds it to the parameter, and returns it. Because
' creating a condition also adds it, just reading a property changes the join being built.
Imports Talledex.UAU.DAL
Partial Public MustInherit Class _ContasPagas
    Inherits SqlClientEntity

#Region "Initialize & Cleanup"
#Region "Schema Mapping"
    Partial Public Class JoinClause
            ' Campos adicionados manualmente 6/04/2017
            Public ReadOnly Property DtDocFisc_Pag() As JoinCondition
                Get
                    ' The backing field works as a cache for each JoinClause instance. While it is
                    ' Nothing, the condition comes from the tear-off. After that, every read
                    ' returns the stored object, so a caller that sets values on it and reads it
                    ' again sees the same instance.
                    If (Me._DtDocFisc_Pag_J Is Nothing) Then
                        ' Going through the tear-off is what registers the DtDocFisc_Pag condition
                        ' on the wrapped JoinParameter. Storing the result means later reads of
                        ' this JoinClause do not go back to the tear-off.
                        Me._DtDocFisc_Pag_J = Me.TearOff.DtDocFisc_Pag
                    End If
                    Return Me._DtDocFisc_Pag_J
                End Get
            End Property

            Public ReadOnly Property NumFiscal_Pag() As JoinCondition
                Get
                    ' Trace: on the first read the field is Nothing, so the tear-off finds or
                    ' creates the NumFiscal_Pag condition and it is stored here. A second read
                    ' skips the tear-off and returns that same object, so the parameter's
                    ' condition count does not change.
                    If (Me._NumFiscal_Pag_J Is Nothing) Then
                        Me._NumFiscal_Pag_J = Me.TearOff.NumFiscal_Pag
                    End If
                    Return Me._NumFiscal_Pag_J
                End Get
            End Property

            Public ReadOnly Property NumCot_Pag() As JoinCondition
                Get
                    ' Each column needs its own backing field. If two properties pointed at the
                    ' same field, the second column would return whichever condition the first one
                    ' had cached.
                    If (Me._NumCot_Pag_J Is Nothing) Then
                        Me._NumCot_Pag_J = Me.TearOff.NumCot_Pag
                    End If
                    Return Me._NumCot_Pag_J
                End Get
            End Property

            Public ReadOnly Property EndEntr_Pag() As JoinCondition
                Get
                    ' The getter holds no column name of its own. The name, the parameter and the
                    ' table string all come from the tear-off member of the same name, so a new
                    ' column here needs both that member and its own backing field.
                    If (Me._EndEntr_Pag_J Is Nothing) Then
                        Me._EndEntr_Pag_J = Me.TearOff.EndEntr_Pag
                    End If
                    Return Me._EndEntr_Pag_J
                End Get
            End Property

            Public ReadOnly Property Endpag_Pag() As JoinCondition
                Get
                    ' VB ignores case in member names, so Endpag_Pag binds to the tear-off member
                    ' whatever its casing. The string key inside that member is matched exactly as
                    ' written, though.
                    If (Me._Endpag_Pag_J Is Nothing) Then
                        Me._Endpag_Pag_J = Me.TearOff.Endpag_Pag
                    End If
                    Return Me._Endpag_Pag_J
                End Get
            End Property


            Public ReadOnly Property CodMed_Pag() As JoinCondition
                Get
                    ' Only Nothing means "not yet created", and nothing in this getter clears the
                    ' field. A JoinClause therefore keeps returning its first CodMed_Pag condition
                    ' for as long as it lives.
                    If (Me._CodMed_Pag_J Is Nothing) Then
                        Me._CodMed_Pag_J = Me.TearOff.CodMed_Pag
                    End If
                    Return Me._CodMed_Pag_J
                End Get
            End Property

            Public ReadOnly Property Contrato_Pag() As JoinCondition
                Get
                    ' Reading this property has a side effect. The first access adds a
                    ' Contrato_Pag condition to the wrapped join parameter, even if the caller
                    ' only wanted to look at it.
                    If (Me._Contrato_Pag_J Is Nothing) Then
                        Me._Contrato_Pag_J = Me.TearOff.Contrato_Pag
                    End If
                    Return Me._Contrato_Pag_J
                End Get
            End Property

            Public ReadOnly Property EmpPaga_Pag() As JoinCondition
                Get
                    ' Example: a fresh JoinClause over a parameter with no conditions reads
                    ' EmpPaga_Pag and then EmpFatura_Pag. The parameter then holds two conditions,
                    ' one per column, and reading either property again adds nothing.
                    If (Me._EmpPaga_Pag_J Is Nothing) Then
                        Me._EmpPaga_Pag_J = Me.TearOff.EmpPaga_Pag
                    End If
                    Return Me._EmpPaga_Pag_J
                End Get
            End Property

            Public ReadOnly Property EmpFatura_Pag() As JoinCondition
                Get
                    ' The field is set before the first return, so the tear-off call for
                    ' EmpFatura_Pag runs at most once per JoinClause instance.
                    If (Me._EmpFatura_Pag_J Is Nothing) Then
                        Me._EmpFatura_Pag_J = Me.TearOff.EmpFatura_Pag
                    End If
                    Return Me._EmpFatura_Pag_J
                End Get
            End Property

            Public ReadOnly Property OrdemCompra_Pag() As JoinCondition
                Get
                    ' The object returned is the one kept in the field. Any change a caller makes
                    ' to it shows up on every later read of OrdemCompra_Pag from this JoinClause.
                    If (Me._OrdemCompra_Pag_J Is Nothing) Then
                        Me._OrdemCompra_Pag_J = Me.TearOff.OrdemCompra_Pag
                    End If
                    Return Me._OrdemCompra_Pag_J
                End Get
            End Property

            Public ReadOnly Property CategProc_Pag() As JoinCondition
                Get
                    ' The condition arrives already set up by the tear-off, with the Equal operand
                    ' and the table string. This getter adds no setup of its own.
                    If (Me._CategProc_Pag_J Is Nothing) Then
                        Me._CategProc_Pag_J = Me.TearOff.CategProc_Pag
                    End If
                    Return Me._CategProc_Pag_J
                End Get
            End Property

            Public ReadOnly Property HistLanc_Pag() As JoinCondition
                Get
                    ' HistLanc_Pag and HistLancPago_Pag are separate columns with separate caches
                    ' and separate lookup keys. Mixing them up when editing would make the join
                    ' use the other field.
                    If (Me._HistLanc_Pag_J Is Nothing) Then
                        Me._HistLanc_Pag_J = Me.TearOff.HistLanc_Pag
                    End If
                    Return Me._HistLanc_Pag_J
                End Get
            End Property

            Public ReadOnly Property CategMovFin_Pag() As JoinCondition
                Get
                    ' Like every getter in JoinClause, this needs TearOff on first read. If
                    ' TearOff is Nothing, that read throws a NullReferenceException. The field
                    ' then stays Nothing, so the next read tries again.
                    If (Me._CategMovFin_Pag_J Is Nothing) Then
                        Me._CategMovFin_Pag_J = Me.TearOff.CategMovFin_Pag
                    End If
                    Return Me._CategMovFin_Pag_J
                End Get
            End Property


            Public ReadOnly Property Anexos_pag() As JoinCondition
                Get
                    ' Anexos_pag ends in a lowercase suffix. The property, its backing field and
                    ' its tear-off member should keep one spelling so they can be matched when
                    ' changes are made.
                    If (Me._Anexos_pag_J Is Nothing) Then
                        Me._Anexos_pag_J = Me.TearOff.Anexos_pag
                    End If
                    Return Me._Anexos_pag_J
                End Get
            End Property

            ' Fim

            Public ReadOnly Property NumEnt_Pag() As JoinCondition
                Get
                    ' NumEnt_Pag follows the same two-level lookup. The field here avoids going
                    ' back to the tear-off, and the tear-off's name lookup avoids adding a second
                    ' condition to the parameter.
                    If (Me._NumEnt_Pag_J Is Nothing) Then
                        Me._NumEnt_Pag_J = Me.TearOff.NumEnt_Pag
                    End If
                    Return Me._NumEnt_Pag_J
                End Get
            End Property

            ' Campos adicionados manualmente 6/04/2017
            Public ReadOnly Property DataVencParc_Pag() As JoinCondition
                Get
                    ' DataVencParc_Pag is created only when something first reads it. A JoinClause
                    ' that never touches this property leaves no condition for the column in the
                    ' parameter.
                    If (Me._DataVencParc_Pag_J Is Nothing) Then
                        Me._DataVencParc_Pag_J = Me.TearOff.DataVencParc_Pag
                    End If
                    Return Me._DataVencParc_Pag_J
                End Get
            End Property

            ' Campos adicionados manualmente 6/04/2017
            Public ReadOnly Property HistLancPago_Pag() As JoinCondition
                Get
                    ' Cached on first read through the tear-off. The stored condition keeps
                    ' whatever settings callers give it later, because later reads return the same
                    ' object.
                    If (Me._HistLancPago_Pag_J Is Nothing) Then
                        Me._HistLancPago_Pag_J = Me.TearOff.HistLancPago_Pag
                    End If
                    Return Me._HistLancPago_Pag_J
                End Get
            End Property

            ' Campos adicionados manualmente 6/04/2017
            Public ReadOnly Property AutenticaPgtoElet_Pag() As JoinCondition
                Get
                    ' The getter never sets the field to Nothing, so after the first successful
                    ' read it never calls the tear-off again for AutenticaPgtoElet_Pag.
                    If (Me._AutenticaPgtoElet_Pag_J Is Nothing) Then
                        Me._AutenticaPgtoElet_Pag_J = Me.TearOff.AutenticaPgtoElet_Pag
                    End If
                    Return Me._AutenticaPgtoElet_Pag_J
                End Get
            End Property

            ' Campos adicionados manualmente 6/04/2017
            Public ReadOnly Property TipoPagParc_pag() As JoinCondition
                Get
                    ' Example: reading TipoPagParc_pag three times makes one tear-off call and
                    ' returns one object three times. The parameter gains at most one condition
                    ' for the column.
                    If (Me._TipoPagParc_pag_J Is Nothing) Then
                        Me._TipoPagParc_pag_J = Me.TearOff.TipoPagParc_pag
                    End If
                    Return Me._TipoPagParc_pag_J
                End Get
            End Property

            ' Campos adicionados manualmente 6/04/2017
            Public ReadOnly Property StatusBoleto_pag() As JoinCondition
                Get
                    ' A caller that wants to change how StatusBoleto_pag is compared should change
                    ' the returned object. Reading the property again does not reset it to the
                    ' Equal operand the tear-off started with.
                    If (Me._StatusBoleto_pag_J Is Nothing) Then
                        Me._StatusBoleto_pag_J = Me.TearOff.StatusBoleto_pag
                    End If
                    Return Me._StatusBoleto_pag_J
                End Get
            End Property

            ' Campos adicionados manualmente 6/04/2017
            Public ReadOnly Property CodigoBarra_pag() As JoinCondition
                Get
                    ' The order in which columns are first read sets the order in which their
                    ' conditions are added to the parameter. Whether that order matters depends on
                    ' how the parameter is later turned into SQL.
                    If (Me._CodigoBarra_pag_J Is Nothing) Then
                        Me._CodigoBarra_pag_J = Me.TearOff.CodigoBarra_pag
                    End If
                    Return Me._CodigoBarra_pag_J
                End Get
            End Property

            ' Campos adicionados manualmente 6/04/2017
            Public ReadOnly Property NossoNumero_pag() As JoinCondition
                Get
                    ' Same pattern: the field is checked, filled through the tear-off if empty,
                    ' then returned. Because of the field, the tear-off is not called again for
                    ' this column on later reads.
                    If (Me._NossoNumero_pag_J Is Nothing) Then
                        Me._NossoNumero_pag_J = Me.TearOff.NossoNumero_pag
                    End If
                    Return Me._NossoNumero_pag_J
                End Get
            End Property

            ' Campos adicionados manualmente 6/04/2017
            Public ReadOnly Property DataPag_pag() As JoinCondition
                Get
                    ' DataPag_pag and DataProc_Pag are different columns with their own
                    ' conditions. Reading one does not create or return the other.
                    If (Me._DataPag_pag_J Is Nothing) Then
                        Me._DataPag_pag_J = Me.TearOff.DataPag_pag
                    End If
                    Return Me._DataPag_pag_J
                End Get
            End Property

            ' Campos adicionados manualmente 6/04/2017
            Public ReadOnly Property ConvenioConta_pag() As JoinCondition
                Get
                    ' The first read of ConvenioConta_pag adds its condition to the wrapped
                    ' parameter. Code that builds a join without this column should not touch the
                    ' property.
                    If (Me._ConvenioConta_pag_J Is Nothing) Then
                        Me._ConvenioConta_pag_J = Me.TearOff.ConvenioConta_pag
                    End If
                    Return Me._ConvenioConta_pag_J
                End Get
            End Property

            ' Campos adicionados manualmente 23/05/2017
            Public ReadOnly Property DataAprovEmissao_pag() As JoinCondition
                Get
                    ' The cache belongs to each JoinClause instance. Two JoinClause objects each
                    ' make their own first call to their own tear-off for DataAprovEmissao_pag.
                    If (Me._DataAprovEmissao_pag_J Is Nothing) Then
                        Me._DataAprovEmissao_pag_J = Me.TearOff.DataAprovEmissao_pag
                    End If
                    Return Me._DataAprovEmissao_pag_J
                End Get
            End Property

            ' Campos adicionados manualmente 23/05/2017
            Public ReadOnly Property UsrAprovEmissao_pag() As JoinCondition
                Get
                    ' Returns the stored UsrAprovEmissao_pag condition from the second read on.
                    ' Only the first read pays for the tear-off lookup.
                    If (Me._UsrAprovEmissao_pag_J Is Nothing) Then
                        Me._UsrAprovEmissao_pag_J = Me.TearOff.UsrAprovEmissao_pag
                    End If
                    Return Me._UsrAprovEmissao_pag_J
                End Get
            End Property

            ' Campos adicionados manualmente 23/05/2017
            Public ReadOnly Property DataInicioCorrecao_Pag() As JoinCondition
                Get
                    ' DataInicioCorrecao_Pag keeps the uppercase _Pag suffix, unlike the lowercase
                    ' neighbours. Names must match the tear-off member exactly as it is declared.
                    If (Me._DataInicioCorrecao_Pag_J Is Nothing) Then
                        Me._DataInicioCorrecao_Pag_J = Me.TearOff.DataInicioCorrecao_Pag
                    End If
                    Return Me._DataInicioCorrecao_Pag_J
                End Get
            End Property

            ' Campos adicionados manualmente 23/05/2017
            Public ReadOnly Property IndiceReajuste_pag() As JoinCondition
                Get
                    ' Getting this condition through the tear-off means its table string is
                    ' "ContasPagas" and its operand starts as Equal, the same as every other
                    ' column here.
                    If (Me._IndiceReajuste_pag_J Is Nothing) Then
                        Me._IndiceReajuste_pag_J = Me.TearOff.IndiceReajuste_pag
                    End If
                    Return Me._IndiceReajuste_pag_J
                End Get
            End Property

            ' Campos adicionados manualmente 23/05/2017
            Public ReadOnly Property EnviadoComoRiscoSacado_pag() As JoinCondition
                Get
                    ' The first read fetches and stores the condition. Any reset of this
                    ' JoinClause's join state would have to clear this field too, or the old
                    ' condition would keep being returned.
                    If (Me._EnviadoComoRiscoSacado_pag_J Is Nothing) Then
                        Me._EnviadoComoRiscoSacado_pag_J = Me.TearOff.EnviadoComoRiscoSacado_pag
                    End If
                    Return Me._EnviadoComoRiscoSacado_pag_J
                End Get
            End Property

            ' Campos adicionados manualmente 23/05/2017
            Public ReadOnly Property CodPesNovoBeneficiario_pag() As JoinCondition
                Get
                    ' Each column in this class follows the same three steps: check the field,
                    ' fetch through the tear-off, return. A column added here should follow them
                    ' so it shares the same caching.
                    If (Me._CodPesNovoBeneficiario_pag_J Is Nothing) Then
                        Me._CodPesNovoBeneficiario_pag_J = Me.TearOff.CodPesNovoBeneficiario_pag
                    End If
                    Return Me._CodPesNovoBeneficiario_pag_J
                End Get
            End Property

            ' Campos adicionados manualmente 06/06/2022 campo PagamentoPix
            Public ReadOnly Property PixCopiaCola_pag() As JoinCondition
                Get
                    ' The first read goes through the tear-off, which finds PixCopiaCola_pag by
                    ' name in the parameter or creates and adds it.
                    If (Me._PixCopiaCola_pag_J Is Nothing) Then
                        Me._PixCopiaCola_pag_J = Me.TearOff.PixCopiaCola_pag
                    End If
                    Return Me._PixCopiaCola_pag_J
                End Get
            End Property

            ' Campos adicionados manualmente 06/06/2022 campo PagamentoPix
            Public ReadOnly Property PixTxid_pag() As JoinCondition
                Get
                    ' Last cached column. PixTxid_pag works like the others: one tear-off call per
                    ' JoinClause instance, then the stored object on every later read.
                    If (Me._PixTxid_pag_J Is Nothing) Then
                        Me._PixTxid_pag_J = Me.TearOff.PixTxid_pag
                    End If
                    Return Me._PixTxid_pag_J
                End Get
            End Property


#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' A tear-off class for the JoinParameter class.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Keeps the JoinParameter whose JoinConditions every property below reads and adds to.
            ''' If clause is Nothing, construction succeeds but the first property read throws a
            ''' NullReferenceException.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ' Campos adicionados manualmente 6/04/2017
            Public ReadOnly Property NumProc_Pag() As JoinCondition
                Get
                    ' Holds either the existing condition or the newly built one, so both branches
                    ' reach a single return.
                    Dim where As JoinCondition
                    ' The name checked here must be the exact string passed as the first
                    ' constructor argument below. Otherwise a second read would fail to find the
                    ' first condition and would add another.
                    If Me._clause.JoinConditions.ContainsKey("NumProc_Pag") Then
                        where = Me._clause.JoinConditions("NumProc_Pag")
                    Else
                        ' Arguments: the column name, this column's entry from Parameters, an
                        ' empty string, the Equal operand, False, Nothing and the literal
                        ' "ContasPagas". Every column in this class passes this same set apart
                        ' from the name and parameter.
                        where = New JoinCondition("NumProc_Pag", Parameters.NumProc_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        ' Adding before returning is what makes the condition part of the join. A
                        ' condition built without this call would be returned but ignored by the
                        ' parameter.
                        Me._clause.AddJoinCondition(where)
                    End If
                    ' The same object that was added or found is returned, so callers change the
                    ' condition itself and not a separate one.
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The key "Empresa_pag" ends in a lowercase p. The lookup is exact on this
                    ' string, so code looking the condition up elsewhere must use the same
                    ' spelling.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_pag") Then
                        where = Me._clause.JoinConditions("Empresa_pag")
                    Else
                        where = New JoinCondition("Empresa_pag", Parameters.Empresa_pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Example: on an empty parameter the first read finds no "NumParc_Pag", so it
                    ' builds a condition and adds it, giving a count of 1. The next read finds the
                    ' key, returns that condition, and the count stays at 1.
                    If Me._clause.JoinConditions.ContainsKey("NumParc_Pag") Then
                        where = Me._clause.JoinConditions("NumParc_Pag")
                    Else
                        where = New JoinCondition("NumParc_Pag", Parameters.NumParc_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Public ReadOnly Property ObraProc_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Only the indexer is used once the key is known to exist, so a missing key
                    ' never reaches the indexer and always leads to the create-and-add branch.
                    If Me._clause.JoinConditions.ContainsKey("ObraProc_Pag") Then
                        where = Me._clause.JoinConditions("ObraProc_Pag")
                    Else
                        where = New JoinCondition("ObraProc_Pag", Parameters.ObraProc_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property BancoProc_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("BancoProc_Pag") Then
                        where = Me._clause.JoinConditions("BancoProc_Pag")
                    Else
                        ' The condition starts with the Equal operand. Any other comparison has to
                        ' be set by the caller on the returned object.
                        where = New JoinCondition("BancoProc_Pag", Parameters.BancoProc_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Public ReadOnly Property NumChq_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Unlike JoinClause, this class keeps no field per column. It relies entirely
                    ' on the parameter's JoinConditions to remember what has already been created.
                    If Me._clause.JoinConditions.ContainsKey("NumChq_Pag") Then
                        where = Me._clause.JoinConditions("NumChq_Pag")
                    Else
                        where = New JoinCondition("NumChq_Pag", Parameters.NumChq_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Cap_Pag") Then
                        where = Me._clause.JoinConditions("Cap_Pag")
                    Else
                        ' Cap_Pag is built with Parameters.Cap_Pag. When a column is renamed, the
                        ' name string, the lookup key and the Parameters member must all change
                        ' together.
                        where = New JoinCondition("Cap_Pag", Parameters.Cap_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodForn_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Reading CodForn_Pag and then Conta_Pag on an empty parameter leaves two
                    ' conditions, each under its own name.
                    If Me._clause.JoinConditions.ContainsKey("CodForn_Pag") Then
                        where = Me._clause.JoinConditions("CodForn_Pag")
                    Else
                        where = New JoinCondition("CodForn_Pag", Parameters.CodForn_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Conta_Pag") Then
                        where = Me._clause.JoinConditions("Conta_Pag")
                    Else
                        where = New JoinCondition("Conta_Pag", Parameters.Conta_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property User_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Each read does the ContainsKey check and then, if found, the indexer, which
                    ' is two lookups by the same key.
                    If Me._clause.JoinConditions.ContainsKey("User_Pag") Then
                        where = Me._clause.JoinConditions("User_Pag")
                    Else
                        where = New JoinCondition("User_Pag", Parameters.User_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataProc_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataProc_Pag") Then
                        where = Me._clause.JoinConditions("DataProc_Pag")
                    Else
                        ' DataProc_Pag is created on first read with the same fixed arguments as
                        ' every other column, apart from its name and parameter.
                        where = New JoinCondition("DataProc_Pag", Parameters.DataProc_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoProc_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("TipoProc_Pag") Then
                        where = Me._clause.JoinConditions("TipoProc_Pag")
                    Else
                        where = New JoinCondition("TipoProc_Pag", Parameters.TipoProc_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEmissao_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataEmissao_Pag") Then
                        where = Me._clause.JoinConditions("DataEmissao_Pag")
                    Else
                        where = New JoinCondition("DataEmissao_Pag", Parameters.DataEmissao_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorProc_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValorProc_Pag") Then
                        where = Me._clause.JoinConditions("ValorProc_Pag")
                    Else
                        ' A condition for a value column such as ValorProc_Pag is built the same
                        ' way as for text or date columns. No type-specific setup happens here.
                        where = New JoinCondition("ValorProc_Pag", Parameters.ValorProc_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ProvisaoProc_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ProvisaoProc_Pag") Then
                        where = Me._clause.JoinConditions("ProvisaoProc_Pag")
                    Else
                        where = New JoinCondition("ProvisaoProc_Pag", Parameters.ProvisaoProc_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DocFiscal_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DocFiscal_Pag") Then
                        where = Me._clause.JoinConditions("DocFiscal_Pag")
                    Else
                        where = New JoinCondition("DocFiscal_Pag", Parameters.DocFiscal_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Because of the name check, reading Status_Pag from several places while
                    ' building one join adds only one Status_Pag condition.
                    If Me._clause.JoinConditions.ContainsKey("Status_Pag") Then
                        where = Me._clause.JoinConditions("Status_Pag")
                    Else
                        where = New JoinCondition("Status_Pag", Parameters.Status_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PrioProc_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("PrioProc_Pag") Then
                        where = Me._clause.JoinConditions("PrioProc_Pag")
                    Else
                        where = New JoinCondition("PrioProc_Pag", Parameters.PrioProc_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrConfDt_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' UsrConfDt_Pag, UsrConfVl_Pag and UsrConfQdade_Pag are three separate keys.
                    ' Each read creates or finds only its own condition.
                    If Me._clause.JoinConditions.ContainsKey("UsrConfDt_Pag") Then
                        where = Me._clause.JoinConditions("UsrConfDt_Pag")
                    Else
                        where = New JoinCondition("UsrConfDt_Pag", Parameters.UsrConfDt_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrConfVl_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrConfVl_Pag") Then
                        where = Me._clause.JoinConditions("UsrConfVl_Pag")
                    Else
                        where = New JoinCondition("UsrConfVl_Pag", Parameters.UsrConfVl_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrConfQdade_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrConfQdade_Pag") Then
                        where = Me._clause.JoinConditions("UsrConfQdade_Pag")
                    Else
                        where = New JoinCondition("UsrConfQdade_Pag", Parameters.UsrConfQdade_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ConfProc_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' If a condition named "ConfProc_Pag" was already added to this parameter by
                    ' other code, it is returned as is, with whatever operand it already has.
                    If Me._clause.JoinConditions.ContainsKey("ConfProc_Pag") Then
                        where = Me._clause.JoinConditions("ConfProc_Pag")
                    Else
                        where = New JoinCondition("ConfProc_Pag", Parameters.ConfProc_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoChq_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("TipoChq_Pag") Then
                        where = Me._clause.JoinConditions("TipoChq_Pag")
                    Else
                        where = New JoinCondition("TipoChq_Pag", Parameters.TipoChq_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChqNome_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ChqNome_Pag") Then
                        where = Me._clause.JoinConditions("ChqNome_Pag")
                    Else
                        where = New JoinCondition("ChqNome_Pag", Parameters.ChqNome_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property AcrescParc_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' AcrescParc_Pag and DescParc_Pag follow the same find-or-create path. Reading
                    ' both adds two conditions, not one.
                    If Me._clause.JoinConditions.ContainsKey("AcrescParc_Pag") Then
                        where = Me._clause.JoinConditions("AcrescParc_Pag")
                    Else
                        where = New JoinCondition("AcrescParc_Pag", Parameters.AcrescParc_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescParc_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DescParc_Pag") Then
                        where = Me._clause.JoinConditions("DescParc_Pag")
                    Else
                        where = New JoinCondition("DescParc_Pag", Parameters.DescParc_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExt_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("IntExt_Pag") Then
                        where = Me._clause.JoinConditions("IntExt_Pag")
                    Else
                        where = New JoinCondition("IntExt_Pag", Parameters.IntExt_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObrFiscal_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Built with the column's entry from Parameters. This getter does not check
                    ' whether that entry is Nothing, and it passes the entry on as it is.
                    If Me._clause.JoinConditions.ContainsKey("ObrFiscal_Pag") Then
                        where = Me._clause.JoinConditions("ObrFiscal_Pag")
                    Else
                        where = New JoinCondition("ObrFiscal_Pag", Parameters.ObrFiscal_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataConfDt_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataConfDt_Pag") Then
                        where = Me._clause.JoinConditions("DataConfDt_Pag")
                    Else
                        where = New JoinCondition("DataConfDt_Pag", Parameters.DataConfDt_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataConfVl_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' DataConfDt_Pag, DataConfVl_Pag and DataConfQdade_Pag mirror the UsrConf
                    ' columns, with one condition per key.
                    If Me._clause.JoinConditions.ContainsKey("DataConfVl_Pag") Then
                        where = Me._clause.JoinConditions("DataConfVl_Pag")
                    Else
                        where = New JoinCondition("DataConfVl_Pag", Parameters.DataConfVl_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataConfQdade_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataConfQdade_Pag") Then
                        where = Me._clause.JoinConditions("DataConfQdade_Pag")
                    Else
                        where = New JoinCondition("DataConfQdade_Pag", Parameters.DataConfQdade_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsPag_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The find-or-create step runs on every read of ObsPag_Pag. The JoinClause
                    ' field cache is what saves the repeated lookup when it is accessed through
                    ' JoinClause.
                    If Me._clause.JoinConditions.ContainsKey("ObsPag_Pag") Then
                        where = Me._clause.JoinConditions("ObsPag_Pag")
                    Else
                        where = New JoinCondition("ObsPag_Pag", Parameters.ObsPag_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsEntreg_Pag() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Last column of this class. ObsEntreg_Pag is found by name or created with
                    ' the shared arguments and then added.
                    If Me._clause.JoinConditions.ContainsKey("ObsEntreg_Pag") Then
                        where = Me._clause.JoinConditions("ObsEntreg_Pag")
                    Else
                        where = New JoinCondition("ObsEntreg_Pag", Parameters.ObsEntreg_Pag, "", WhereParameter.Operand.Equal, False, Nothing, "ContasPagas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The one piece of state in this class. Every property reads its JoinConditions and
            ''' may add to them, so all conditions made by one tear-off go into this one parameter.
            ''' </summary>
            Private _clause As JoinParameter

        End Class

#End Region

    End Class

#End Region
#End Region

End Class
