' Builds equality filters for the _MapaOrcamentoAtualizado entity's query, one read-only property
' per column, inside a TearOffWhereParameter class nested in the entity's WhereClause. Each getter
' constructs a WhereParameter from a column-name literal, the matching member of Parameters and
' the Equal operand. It then reaches the owning entity through the _clause and _entity fields,
' hands the parameter and the entity's QuerySource to its Query through AddWhereParemeter, and
' returns it. The only state involved is the entity's Query, which every getter on that entity
' feeds, so parameters arrive there in the order the properties are read. The outer class is
' MustInherit and derives from SqlClientEntity, so these filters are reached through an instance
' of a concrete subclass.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _MapaOrcamentoAtualizado
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        Partial Public class TearOffWhereParameter

            ''' <summary>
            ''' Reading this property has a side effect. Each time the getter runs, it builds a new
            ''' WhereParameter and passes it to the entity's query. Reading it twice, reading it
            ''' only to inspect the parameter, or letting a debugger watch or tooltip evaluate it
            ''' all pass another parameter to AddWhereParemeter. Every property in this class has
            ''' the same body, so the same holds for all of them.
            ''' </summary>
            Public ReadOnly Property ValCOFINSResultadoDif_moa() As WhereParameter
                Get
                    ' The string literal, the property name and the Parameters member all carry
                    ' the same name and are kept in step by hand. The compiler checks only the two
                    ' identifiers, so renaming a column means changing the literal too. The
                    ' operand is fixed to Equal, and this getter offers no other comparison.
                    Dim where As WhereParameter = New WhereParameter("ValCOFINSResultadoDif_moa", Parameters.ValCOFINSResultadoDif_moa, WhereParameter.Operand.Equal)
                    ' QuerySource is read from the entity on every call rather than stored once. A
                    ' parameter added after QuerySource has changed is therefore passed with the
                    ' new value. If AddWhereParemeter throws, the exception leaves the getter and
                    ' no WhereParameter is returned.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller receives the parameter only after it has already been passed to
                    ' the query.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The body differs from the getter above only in the column-name literal and the
            ''' Parameters member. A new column is added by copying a getter and changing the
            ''' property name, the literal and the member together.
            ''' </summary>
            Public ReadOnly Property CalculaRETposHabitese_moa() As WhereParameter
                Get
                    ' Arguments go to the constructor in a fixed order: the column name as a
                    ' string, then the Parameters member, then the operand. This getter passes no
                    ' comparison value of its own.
                    Dim where As WhereParameter = New WhereParameter("CalculaRETposHabitese_moa", Parameters.CalculaRETposHabitese_moa, WhereParameter.Operand.Equal)
                    ' Two field hops reach the entity: _clause on this tear-off, then _entity on
                    ' the clause. If either holds Nothing, a NullReferenceException is raised
                    ' here, after the WhereParameter from the line above was built, and that
                    ' object is dropped.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read returns a fresh instance. Two reads of CalculoAVPpeloPOC_moa give two
            ''' distinct objects and pass two parameters that both carry the name
            ''' "CalculoAVPpeloPOC_moa".
            ''' </summary>
            Public ReadOnly Property CalculoAVPpeloPOC_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CalculoAVPpeloPOC_moa", Parameters.CalculoAVPpeloPOC_moa, WhereParameter.Operand.Equal)
                    ' Query, like QuerySource, is fetched from the entity on every read, so the
                    ' parameter goes to whatever object Query returns at that moment.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' To keep a single filter on this column while still using the returned object, read
            ''' the property once into a local, as in Dim p = tearOff.PorcProvManutencao_moa. Later
            ''' uses of p pass nothing further.
            ''' </summary>
            Public ReadOnly Property PorcProvManutencao_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcProvManutencao_moa", Parameters.PorcProvManutencao_moa, WhereParameter.Operand.Equal)
                    ' Parameters reach the query in the order the getters run. Reading
                    ' PorcProvManutencao_moa and then PorcCIV_moa passes first the one named
                    ' "PorcProvManutencao_moa" and then the one named "PorcCIV_moa".
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Nothing here joins one filter to another. Reading this property and then Status_moa
            ''' passes two separate Equal parameters, and the entity's Query decides how they
            ''' combine.
            ''' </summary>
            Public ReadOnly Property ValTotClienteResolucaoLongo_moa() As WhereParameter
                Get
                    ' Parameters is written without Me or a type prefix, so it is resolved from
                    ' the enclosing scope. The member is read again on each call, as the entity
                    ' fields on the next line are.
                    Dim where As WhereParameter = New WhereParameter("ValTotClienteResolucaoLongo_moa", Parameters.ValTotClienteResolucaoLongo_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This column and ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa below share a
            ''' long prefix and differ only by the Acumulado suffix. Each getter must use its own
            ''' literal and member, because the other name would compile just as well and filter the
            ''' other column.
            ''' </summary>
            Public ReadOnly Property ValTotCustoIncorridoJurosFinanciamento_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotCustoIncorridoJurosFinanciamento_moa", Parameters.ValTotCustoIncorridoJurosFinanciamento_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the longest name in the class. The literal, the property and the Parameters
            ''' member each spell out the full name, and no shared constant ties them together.
            ''' </summary>
            Public ReadOnly Property ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa", Parameters.ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' First of the ValTotRecContrPeriodo getters. This run continues through
            ''' ValTotRecContrPeriodoCorrecao_moa and resumes at
            ''' ValTotRecContrPeriodoTaxaBoleto_moa. Reading Principal, Juros and Correcao together
            ''' passes three parameters, one per read.
            ''' </summary>
            Public ReadOnly Property ValTotRecContrPeriodoPrincipal_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotRecContrPeriodoPrincipal_moa", Parameters.ValTotRecContrPeriodoPrincipal_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading this getter inside a loop passes one parameter per iteration, so ten
            ''' iterations pass ten parameters named "ValTotRecContrPeriodoJuros_moa". To filter
            ''' once, read it before the loop.
            ''' </summary>
            Public ReadOnly Property ValTotRecContrPeriodoJuros_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotRecContrPeriodoJuros_moa", Parameters.ValTotRecContrPeriodoJuros_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Declared ReadOnly with only a Get, so an assignment such as
            ''' tearOff.ValTotRecContrPeriodoCorrecao_moa = p does not compile. Filters are added
            ''' solely by reading.
            ''' </summary>
            Public ReadOnly Property ValTotRecContrPeriodoCorrecao_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotRecContrPeriodoCorrecao_moa", Parameters.ValTotRecContrPeriodoCorrecao_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VB does not accept a property read as a statement on its own. A caller that wants
            ''' only the side effect still has to use the value, for example by assigning it to a
            ''' local.
            ''' </summary>
            Public ReadOnly Property ValProvManutAcumulado_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValProvManutAcumulado_moa", Parameters.ValProvManutAcumulado_moa, WhereParameter.Operand.Equal)
                    ' The getter takes no lock around this call. Reads from several threads on
                    ' tear-offs of one entity all pass their parameters to that entity's same
                    ' Query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValProvManutAcumulado_moa above and ValProvMntApropriadaAcumulado_moa here
            ''' abbreviate differently (Manut against Mnt). Each literal must keep the spelling of
            ''' its own getter.
            ''' </summary>
            Public ReadOnly Property ValProvMntApropriadaAcumulado_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValProvMntApropriadaAcumulado_moa", Parameters.ValProvMntApropriadaAcumulado_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' If the WhereParameter constructor throws, the exception leaves the getter before
            ''' AddWhereParemeter is reached, so nothing is passed to the query.
            ''' </summary>
            Public ReadOnly Property ConsiderarPermutaBaseImposto_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ConsiderarPermutaBaseImposto_moa", Parameters.ConsiderarPermutaBaseImposto_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading PorcCIV_moa twice and then Status_moa once passes three parameters in that
            ''' order: two named "PorcCIV_moa" and one named "Status_moa".
            ''' </summary>
            Public ReadOnly Property PorcCIV_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcCIV_moa", Parameters.PorcCIV_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' AjusteRecebimento_moa here and ValTotAjusteRecebimento_moa further down are distinct
            ''' columns. Their getters are independent, and reading one never passes the other's
            ''' parameter.
            ''' </summary>
            Public ReadOnly Property AjusteRecebimento_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AjusteRecebimento_moa", Parameters.AjusteRecebimento_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The operand is the same for every column, whatever its type. The getter passes Equal
            ''' without looking at what Parameters.TipoDataDeposito_moa holds.
            ''' </summary>
            Public ReadOnly Property TipoDataDeposito_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoDataDeposito_moa", Parameters.TipoDataDeposito_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every getter in this class runs the same three statements. A change to how filters
            ''' are passed, such as a different argument to AddWhereParemeter, has to be made in
            ''' each getter one by one.
            ''' </summary>
            Public ReadOnly Property UtilizarConfigRETVenda_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UtilizarConfigRETVenda_moa", Parameters.UtilizarConfigRETVenda_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValTotRecebeMes_moa and ValTotRecebeAcum_moa further down are separate columns.
            ''' Filtering on both means reading both getters, which passes two parameters.
            ''' </summary>
            Public ReadOnly Property ValTotRecebeMes_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotRecebeMes_moa", Parameters.ValTotRecebeMes_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The literal "ValIrpjImpCorrente_moa" writes Irpj in mixed case, while the later IRPJ
            ''' getters use capitals. VB identifiers ignore case but a string literal keeps it, so
            ''' the literal's casing is what reaches the WhereParameter.
            ''' </summary>
            Public ReadOnly Property ValIrpjImpCorrente_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValIrpjImpCorrente_moa", Parameters.ValIrpjImpCorrente_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The ImpCorrente getters run in the order Irpj, CSLL, PIS, COFINS, unlike the IRPJ,
            ''' PIS, COFINS, CSLL order of the later groups. The order of declaration has no effect;
            ''' only the order of reading does.
            ''' </summary>
            Public ReadOnly Property ValCSLLImpCorrente_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCSLLImpCorrente_moa", Parameters.ValCSLLImpCorrente_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPISImpCorrente_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValPISImpCorrente_moa", Parameters.ValPISImpCorrente_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCOFINSImpCorrente_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCOFINSImpCorrente_moa", Parameters.ValCOFINSImpCorrente_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Second run of ValTotRecContrPeriodo getters, from TaxaBoleto through
            ''' DescontoCondicional. As in the first run, each property filters a single column.
            ''' </summary>
            Public ReadOnly Property ValTotRecContrPeriodoTaxaBoleto_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotRecContrPeriodoTaxaBoleto_moa", Parameters.ValTotRecContrPeriodoTaxaBoleto_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotRecContrPeriodoAcrescimo_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotRecContrPeriodoAcrescimo_moa", Parameters.ValTotRecContrPeriodoAcrescimo_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotRecContrPeriodoDescontoCusta_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotRecContrPeriodoDescontoCusta_moa", Parameters.ValTotRecContrPeriodoDescontoCusta_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValTotRecContrPeriodoJurosAtraso_moa and ValTotRecContrPeriodoJuros_moa above share
            ''' a prefix. The literal here must carry the full Atraso suffix, because the shorter
            ''' name would compile and filter the other column.
            ''' </summary>
            Public ReadOnly Property ValTotRecContrPeriodoJurosAtraso_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotRecContrPeriodoJurosAtraso_moa", Parameters.ValTotRecContrPeriodoJurosAtraso_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotRecContrPeriodoMulta_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotRecContrPeriodoMulta_moa", Parameters.ValTotRecContrPeriodoMulta_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotRecContrPeriodoCorrecaoAtraso_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotRecContrPeriodoCorrecaoAtraso_moa", Parameters.ValTotRecContrPeriodoCorrecaoAtraso_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValTotRecContrPeriodoDesconto_moa, ValTotRecContrPeriodoDescontoCusta_moa and
            ''' ValTotRecContrPeriodoDescontoCondicional_moa are three different columns. Reading
            ''' this one passes a parameter only for the plain Desconto name.
            ''' </summary>
            Public ReadOnly Property ValTotRecContrPeriodoDesconto_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotRecContrPeriodoDesconto_moa", Parameters.ValTotRecContrPeriodoDesconto_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotRecContrPeriodoDescontoCondicional_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotRecContrPeriodoDescontoCondicional_moa", Parameters.ValTotRecContrPeriodoDescontoCondicional_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading TipoRegraCurtoLongoPrazo_moa does not touch ValorCurtoPrazoAcumulado_moa or
            ''' ValorLongoPrazoAcumulado_moa below. Each getter passes only its own parameter.
            ''' </summary>
            Public ReadOnly Property TipoRegraCurtoLongoPrazo_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoRegraCurtoLongoPrazo_moa", Parameters.TipoRegraCurtoLongoPrazo_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorCurtoPrazoAcumulado_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorCurtoPrazoAcumulado_moa", Parameters.ValorCurtoPrazoAcumulado_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorLongoPrazoAcumulado_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorLongoPrazoAcumulado_moa", Parameters.ValorLongoPrazoAcumulado_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading Status_moa twice does not by itself form an either-or filter. It passes two
            ''' Equal parameters with the same name, and Query decides what that pair means.
            ''' </summary>
            Public ReadOnly Property Status_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Status_moa", Parameters.Status_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ConsiderarCurvaDeObra_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ConsiderarCurvaDeObra_moa", Parameters.ConsiderarCurvaDeObra_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotiniReceitaContrato_moa() As WhereParameter
                Get
                    ' The literal keeps the lowercase "ini" of ValTotiniReceitaContrato_moa
                    ' exactly as written. VB would resolve Parameters.ValTotIniReceitaContrato_moa
                    ' to the same member, but the string would not change with it.
                    Dim where As WhereParameter = New WhereParameter("ValTotiniReceitaContrato_moa", Parameters.ValTotiniReceitaContrato_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotSaldoIniRecCorrMes_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotSaldoIniRecCorrMes_moa", Parameters.ValTotSaldoIniRecCorrMes_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotRecebeAcum_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotRecebeAcum_moa", Parameters.ValTotRecebeAcum_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotAjusteRecebimento_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotAjusteRecebimento_moa", Parameters.ValTotAjusteRecebimento_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The CurtoPrazo getters follow in the order IRPJ, PIS, COFINS, CSLL, and the
            ''' LongoPrazo, AdiantamentoCli and DiferidoCurtoPrazo groups repeat that order. This
            ''' keeps a tax's getters easy to compare across groups.
            ''' </summary>
            Public ReadOnly Property ValIRPJCurtoPrazo_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValIRPJCurtoPrazo_moa", Parameters.ValIRPJCurtoPrazo_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPISCurtoPrazo_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValPISCurtoPrazo_moa", Parameters.ValPISCurtoPrazo_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCOFINSCurtoPrazo_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCOFINSCurtoPrazo_moa", Parameters.ValCOFINSCurtoPrazo_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCSLLCurtoPrazo_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCSLLCurtoPrazo_moa", Parameters.ValCSLLCurtoPrazo_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' To filter on both the CurtoPrazo and LongoPrazo columns for IRPJ, read
            ''' ValIRPJCurtoPrazo_moa and then this property. The two parameters are passed in that
            ''' order.
            ''' </summary>
            Public ReadOnly Property ValIRPJLongoPrazo_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValIRPJLongoPrazo_moa", Parameters.ValIRPJLongoPrazo_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPISLongoPrazo_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValPISLongoPrazo_moa", Parameters.ValPISLongoPrazo_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCOFINSLongoPrazo_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCOFINSLongoPrazo_moa", Parameters.ValCOFINSLongoPrazo_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCSLLLongoPrazo_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCSLLLongoPrazo_moa", Parameters.ValCSLLLongoPrazo_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each AdiantamentoCli getter passes one Equal parameter. Filtering on all four
            ''' columns of this group takes four reads and passes four parameters.
            ''' </summary>
            Public ReadOnly Property ValIRPJAdiantamentoCli_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValIRPJAdiantamentoCli_moa", Parameters.ValIRPJAdiantamentoCli_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPISAdiantamentoCli_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValPISAdiantamentoCli_moa", Parameters.ValPISAdiantamentoCli_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCOFINSAdiantamentoCli_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCOFINSAdiantamentoCli_moa", Parameters.ValCOFINSAdiantamentoCli_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCSLLAdiantamentoCli_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCSLLAdiantamentoCli_moa", Parameters.ValCSLLAdiantamentoCli_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIRPJDiferidoCurtoPrazo_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValIRPJDiferidoCurtoPrazo_moa", Parameters.ValIRPJDiferidoCurtoPrazo_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPISDiferidoCurtoPrazo_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValPISDiferidoCurtoPrazo_moa", Parameters.ValPISDiferidoCurtoPrazo_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCOFINSDiferidoCurtoPrazo_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCOFINSDiferidoCurtoPrazo_moa", Parameters.ValCOFINSDiferidoCurtoPrazo_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCSLLDiferidoCurtoPrazo_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCSLLDiferidoCurtoPrazo_moa", Parameters.ValCSLLDiferidoCurtoPrazo_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last getter in the tear-off. Like each one above it, every read constructs one
            ''' parameter named "ValIRPJDiferidoLongoPrazo_moa" with operand Equal and passes it to
            ''' the entity's Query.
            ''' </summary>
            Public ReadOnly Property ValIRPJDiferidoLongoPrazo_moa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValIRPJDiferidoLongoPrazo_moa", Parameters.ValIRPJDiferidoLongoPrazo_moa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End class

#End Region	

    End Class
		
#End Region	

End Class
