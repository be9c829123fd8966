' Builds equality conditions on columns of the _Obras entity's query, with one read-only property
' per column inside the nested TearOffWhereParameter class. Each getter creates a WhereParameter
' from a column name literal, the Parameters member of the same name and the Equal operand. It
' passes that object, with the entity's current QuerySource, to AddWhereParemeter on the entity's
' Query, and hands the same object back. Control runs from the caller's property read, through
' _clause and its _entity, into that Query object, which is the only state the getters share. The
' number and order of property reads therefore decide which conditions the query holds and in what
' order they were added.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Obras
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's class"

        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Reading a property here is not free of side effects. Every Get builds a new
            ''' condition and registers it on the entity's query. Reading the same property
            ''' twice, for example once to test it and once to use it, registers two conditions
            ''' on the same column. Anything that evaluates properties, such as a debugger watch
            ''' window, also runs the getter and registers a condition.
            ''' </summary>
            Public ReadOnly Property CarteiraAdm_obr() As WhereParameter
                Get
                    ' The column name literal always equals the property name in this class,
                    ' spelled exactly, including the mixed _obr and _Obr suffixes. It is
                    ' paired with the Parameters member of the same name. If a column is
                    ' renamed, the literal, the Parameters member and the property must change
                    ' together. The operand is always Equal here. No getter takes a comparison
                    ' value, so none is supplied at this point.
                    Dim where As WhereParameter = New WhereParameter("CarteiraAdm_obr", Parameters.CarteiraAdm_obr, WhereParameter.Operand.Equal)
                    ' The condition is registered against the entity's QuerySource as it
                    ' stands at the moment of the read. Registration happens before the
                    ' return, so the condition is part of the query even if the caller
                    ' discards the result. Each read makes exactly one AddWhereParemeter call,
                    ' so the calls happen in the order the properties are read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller receives the same object that was just passed to
                    ' AddWhereParemeter, not a separately built one.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The literal keeps the capital _Obr suffix exactly as the property name does. It
            ''' is not normalised to the _obr spelling used by the neighbouring properties.
            ''' </summary>
            Public ReadOnly Property ValidaFeriado_Obr() As WhereParameter
                Get
                    ' As a trace, reading ValidaFeriado_Obr and then DiaUtil_Obr runs New twice
                    ' and AddWhereParemeter twice. That leaves two Equal conditions, with the
                    ' literals "ValidaFeriado_Obr" and "DiaUtil_Obr", added in that order.
                    Dim where As WhereParameter = New WhereParameter("ValidaFeriado_Obr", Parameters.ValidaFeriado_Obr, WhereParameter.Operand.Equal)
                    ' Me._clause._entity is walked twice on this line, once to reach Query and
                    ' once to reach QuerySource, so both come from the entity that _clause holds
                    ' at the moment of the read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The getter keeps no field for the parameter it built. Apart from the
                    ' caller's reference, the entity's query is the only place this condition is
                    ' held.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumSet_obr and EmpSet_obr share the Set ending but are different columns. A filter
            ''' on both needs one read of each, and the two additions follow the order of those
            ''' reads.
            ''' </summary>
            Public ReadOnly Property NumSet_obr() As WhereParameter
                Get
                    ' New runs on every read, so two reads of NumSet_obr give two distinct
                    ' WhereParameter objects with the same literal and operand, not one shared
                    ' instance.
                    Dim where As WhereParameter = New WhereParameter("NumSet_obr", Parameters.NumSet_obr, WhereParameter.Operand.Equal)
                    ' If _clause or its _entity is Nothing at the time of the read, this line
                    ' throws a NullReferenceException and the parameter built just above is
                    ' dropped without being added. Both must be set before any property here is
                    ' read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumContEmpree_obr and NumEmpree_obr below differ only by one word. Each getter
            ''' must pair its own literal with its own Parameters member, or the condition will
            ''' name one column while carrying the other's parameter.
            ''' </summary>
            Public ReadOnly Property NumContEmpree_obr() As WhereParameter
                Get
                    ' Parameters.NumContEmpree_obr is evaluated afresh on each read, so the object
                    ' handed to the constructor is whatever that member yields at the moment of
                    ' the read, not a value captured earlier.
                    Dim where As WhereParameter = New WhereParameter("NumContEmpree_obr", Parameters.NumContEmpree_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The result is never Nothing: where is assigned straight from New, which
                    ' either produces an object or throws before this line is reached.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading NumEmpree_obr adds nothing on NumContEmpree_obr, and the reverse holds too.
            ''' Each read touches only the column its own literal names.
            ''' </summary>
            Public ReadOnly Property NumEmpree_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumEmpree_obr", Parameters.NumEmpree_obr, WhereParameter.Operand.Equal)
                    ' QuerySource is read again on every call. If the entity's QuerySource changes
                    ' between two property reads, the conditions from those reads are passed to
                    ' AddWhereParemeter with different sources.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Declared ReadOnly like every property in this class, so assigning to
            ''' ReajusteAnual_obr does not compile. The returned WhereParameter is the only handle a
            ''' caller gets on the new condition.
            ''' </summary>
            Public ReadOnly Property ReajusteAnual_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ReajusteAnual_obr", Parameters.ReajusteAnual_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' If the WhereParameter constructor throws, the exception leaves the getter before
            ''' AddWhereParemeter runs, so a failed construction adds no condition for
            ''' DataLancamento_obr.
            ''' </summary>
            Public ReadOnly Property DataLancamento_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataLancamento_obr", Parameters.DataLancamento_obr, WhereParameter.Operand.Equal)
                    ' If AddWhereParemeter throws, Return is never reached and the exception
                    ' propagates to whoever read the property.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading NumCreci_obr, then TipoCreci_obr, then NumCreci_obr again makes three
            ''' additions. Two of them are on NumCreci_obr, and each carries its own WhereParameter
            ''' object.
            ''' </summary>
            Public ReadOnly Property NumCreci_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumCreci_obr", Parameters.NumCreci_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCreci_obr() As WhereParameter
                Get
                    ' TipoCreci_obr shares its Tipo prefix with TipoTxAdm_Obr and
                    ' TipoCaucaoTxAdm_Obr further down. All three are separate getters with
                    ' separate literals.
                    Dim where As WhereParameter = New WhereParameter("TipoCreci_obr", Parameters.TipoCreci_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Nothing here inspects the query before adding. An earlier condition on
            ''' FimAnuncio_obr is not detected, and a second read is accepted as another addition.
            ''' </summary>
            Public ReadOnly Property FimAnuncio_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("FimAnuncio_obr", Parameters.FimAnuncio_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DiaUtil_Obr keeps the capital suffix in both its literal and its Parameters member,
            ''' so the two spellings agree within the getter even though most neighbours use lower
            ''' case.
            ''' </summary>
            Public ReadOnly Property DiaUtil_Obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DiaUtil_Obr", Parameters.DiaUtil_Obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaIntermediadora_Obr() As WhereParameter
                Get
                    ' The literal is passed to the constructor exactly as written. This getter
                    ' does no trimming, case change or quoting of the column name.
                    Dim where As WhereParameter = New WhereParameter("EmpresaIntermediadora_Obr", Parameters.EmpresaIntermediadora_Obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' To reuse one condition, a caller can keep the returned object in a local variable.
            ''' Reading EmpSet_obr again instead would build and add a second condition.
            ''' </summary>
            Public ReadOnly Property EmpSet_obr() As WhereParameter
                Get
                    ' Parameters is named directly here, while the query is reached through
                    ' Me._clause._entity. The parameter object and the query therefore come by two
                    ' different routes within the same getter.
                    Dim where As WhereParameter = New WhereParameter("EmpSet_obr", Parameters.EmpSet_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' No argument or overload lets the caller choose another comparison for
            ''' CustoDesembolso_Obr. The operand is fixed when the object is built, before it is
            ''' added.
            ''' </summary>
            Public ReadOnly Property CustoDesembolso_Obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CustoDesembolso_Obr", Parameters.CustoDesembolso_Obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The four DDD getters starting here share a prefix and differ only in a short
            ''' suffix: DDDFone, DDDFoneEntr, DDDFax and DDDFaxEnt. The literal and the
            ''' Parameters member must match letter for letter within each getter.
            ''' </summary>
            Public ReadOnly Property DDDFone_Obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DDDFone_Obr", Parameters.DDDFone_Obr, WhereParameter.Operand.Equal)
                    ' Each DDD getter makes its own addition independently. Reading DDDFax_Obr,
                    ' for example, puts no condition on DDDFone_Obr.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DDDFoneEntr_Obr() As WhereParameter
                Get
                    ' The ending here is Entr, against Ent in DDDFaxEnt_Obr. Each literal keeps
                    ' its own ending and must keep matching its own Parameters member.
                    Dim where As WhereParameter = New WhereParameter("DDDFoneEntr_Obr", Parameters.DDDFoneEntr_Obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DDDFax_Obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DDDFax_Obr", Parameters.DDDFax_Obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DDDFaxEnt_Obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DDDFaxEnt_Obr", Parameters.DDDFaxEnt_Obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' BoletoDetalhado_obr uses the lower-case suffix, while the DDD getters just above use
            ''' _Obr. Copying a neighbouring getter as a template can carry over the wrong case.
            ''' </summary>
            Public ReadOnly Property BoletoDetalhado_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("BoletoDetalhado_obr", Parameters.BoletoDetalhado_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcTxAdm_Obr, TipoTxAdm_Obr, CaucaoTxAdm_Obr, TipoCaucaoTxAdm_Obr and
            ''' ImpostosTxAdm_Obr are separate columns, each with its own getter. Reading
            ''' several of them adds one Equal condition per read.
            ''' </summary>
            Public ReadOnly Property PorcTxAdm_Obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcTxAdm_Obr", Parameters.PorcTxAdm_Obr, WhereParameter.Operand.Equal)
                    ' Reading PorcTxAdm_Obr and then TipoTxAdm_Obr gives two separate Equal
                    ' additions in that order, even though the two getters are declared far apart.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter sits between PorcTxAdm_Obr and TipoCaucaoTxAdm_Obr, but declaration
            ''' order has no bearing on the query. Only the moment a property is read determines
            ''' when its condition is added.
            ''' </summary>
            Public ReadOnly Property FecharMesAutomatico_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("FecharMesAutomatico_obr", Parameters.FecharMesAutomatico_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCaucaoTxAdm_Obr() As WhereParameter
                Get
                    ' The TipoCaucaoTxAdm_Obr literal ends with the whole CaucaoTxAdm_Obr name.
                    ' Trimming the Tipo prefix would make this literal name the next getter's
                    ' column while still passing this getter's parameter.
                    Dim where As WhereParameter = New WhereParameter("TipoCaucaoTxAdm_Obr", Parameters.TipoCaucaoTxAdm_Obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CaucaoTxAdm_Obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CaucaoTxAdm_Obr", Parameters.CaucaoTxAdm_Obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A With block over a read such as ImpostosTxAdm_Obr evaluates the property once.
            ''' Members used inside the block therefore refer to a single condition and add no more.
            ''' </summary>
            Public ReadOnly Property ImpostosTxAdm_Obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ImpostosTxAdm_Obr", Parameters.ImpostosTxAdm_Obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the first of the four NumPcb getters. NumPcbAdm_obr and NumPcbAvulso_obr
            ''' follow, and NumPcbAvulsoPIX_obr is declared last in the class.
            ''' </summary>
            Public ReadOnly Property NumPcbObra_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumPcbObra_obr", Parameters.NumPcbObra_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumPcbObra_obr, NumPcbAdm_obr, NumPcbAvulso_obr and NumPcbAvulsoPIX_obr are four
            ''' distinct columns. Each getter names only its own.
            ''' </summary>
            Public ReadOnly Property NumPcbAdm_obr() As WhereParameter
                Get
                    ' NumPcbAdm_obr ends in Adm, as do the TxAdm getters and ParcCustaAdm_obr, but
                    ' it names a column of its own and adds only that condition.
                    Dim where As WhereParameter = New WhereParameter("NumPcbAdm_obr", Parameters.NumPcbAdm_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPcbAvulso_obr() As WhereParameter
                Get
                    ' Reading NumPcbAvulso_obr names only that column. It does not also cover
                    ' NumPcbAvulsoPIX_obr, although the latter's name begins with this one.
                    Dim where As WhereParameter = New WhereParameter("NumPcbAvulso_obr", Parameters.NumPcbAvulso_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read of AtInat_obr allocates one WhereParameter and makes one addition, so
            ''' reading it inside a loop adds one condition per iteration.
            ''' </summary>
            Public ReadOnly Property AtInat_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AtInat_obr", Parameters.AtInat_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' TipoTxAdm_Obr sits apart from PorcTxAdm_Obr and the Caucao getters in the file.
            ''' Grouping in the source creates no grouping in the query.
            ''' </summary>
            Public ReadOnly Property TipoTxAdm_Obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoTxAdm_Obr", Parameters.TipoTxAdm_Obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ApropriarCustoDtPgto_Obr() As WhereParameter
                Get
                    ' The three arguments are evaluated left to right before the constructor runs:
                    ' the literal, then Parameters.ApropriarCustoDtPgto_Obr, then the Equal member
                    ' of WhereParameter.Operand.
                    Dim where As WhereParameter = New WhereParameter("ApropriarCustoDtPgto_Obr", Parameters.ApropriarCustoDtPgto_Obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ProcessoPago_Obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ProcessoPago_Obr", Parameters.ProcessoPago_Obr, WhereParameter.Operand.Equal)
                    ' Nothing between the construction and this call alters where, so the
                    ' WhereParameter passed to AddWhereParemeter is in the state the constructor
                    ' left it.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The literal here ends in BI in capitals, while ContaBi_obr next uses Bi. Each keeps
            ''' its own casing, which must match its Parameters member.
            ''' </summary>
            Public ReadOnly Property NumeroBancoBI_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumeroBancoBI_obr", Parameters.NumeroBancoBI_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaBi_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ContaBi_obr", Parameters.ContaBi_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcTotPrecoUnit_Obr and PorcTotPrecoUnitReducao_Obr share a prefix. Each getter
            ''' passes its own full name, so filtering on one never adds a condition on the
            ''' other.
            ''' </summary>
            Public ReadOnly Property PorcTotPrecoUnit_Obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcTotPrecoUnit_Obr", Parameters.PorcTotPrecoUnit_Obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ApontSiAplic_obr() As WhereParameter
                Get
                    ' Testing this property with IsNot Nothing is not a neutral check. The test
                    ' always succeeds, because the result comes from New, and it adds a condition
                    ' on ApontSiAplic_obr as it runs.
                    Dim where As WhereParameter = New WhereParameter("ApontSiAplic_obr", Parameters.ApontSiAplic_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ControlaEstornoPL_obr() As WhereParameter
                Get
                    ' No getter holds a reference of its own to the entity. Each adds to whichever
                    ' entity _clause._entity names at the time of the read.
                    Dim where As WhereParameter = New WhereParameter("ControlaEstornoPL_obr", Parameters.ControlaEstornoPL_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FiscFolha_obr() As WhereParameter
                Get
                    ' Code that reads every property of this class in turn would add one condition
                    ' per column, 51 additions in all, one for each getter.
                    Dim where As WhereParameter = New WhereParameter("FiscFolha_obr", Parameters.FiscFolha_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParcCustaAdm_obr() As WhereParameter
                Get
                    ' ParcCustaAdm_obr ends in CustaAdm and is a column of its own, separate from
                    ' the TxAdm group and from CustoDesembolso_Obr.
                    Dim where As WhereParameter = New WhereParameter("ParcCustaAdm_obr", Parameters.ParcCustaAdm_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ConvenioBancoPg_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ConvenioBancoPg_obr", Parameters.ConvenioBancoPg_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ControlaValorLimite_obr() As WhereParameter
                Get
                    ' ControlaValorLimite_obr is one of several similar names here, with
                    ' ControlaEstornoPL_obr, ControlaServExterno_obr and ControleSolicitacao_obr.
                    ' The last is spelled Controle, with an e, and its literal keeps that.
                    Dim where As WhereParameter = New WhereParameter("ControlaValorLimite_obr", Parameters.ControlaValorLimite_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcInadimp_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcInadimp_obr", Parameters.PorcInadimp_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ControleSolicitacao_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ControleSolicitacao_obr", Parameters.ControleSolicitacao_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraTipoDepart_Obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObraTipoDepart_Obr", Parameters.ObraTipoDepart_Obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodGrupoContabil_obr() As WhereParameter
                Get
                    ' CodGrupoContabil_obr and CodPesObra_obr, further down, both start with Cod.
                    ' Each read adds a condition only on its own column.
                    Dim where As WhereParameter = New WhereParameter("CodGrupoContabil_obr", Parameters.CodGrupoContabil_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ControlaServExterno_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ControlaServExterno_obr", Parameters.ControlaServExterno_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MaxParcelamento_obr() As WhereParameter
                Get
                    ' Nothing in this class removes a condition once AddWhereParemeter has been
                    ' called, and with no setter, assigning to MaxParcelamento_obr cannot undo a
                    ' read.
                    Dim where As WhereParameter = New WhereParameter("MaxParcelamento_obr", Parameters.MaxParcelamento_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ModalidadesCartao_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ModalidadesCartao_obr", Parameters.ModalidadesCartao_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FiscControleFin_obr() As WhereParameter
                Get
                    ' FiscControleFin_obr and FiscFolha_obr both begin with Fisc and are separate
                    ' columns. One read of each makes two additions.
                    Dim where As WhereParameter = New WhereParameter("FiscControleFin_obr", Parameters.FiscControleFin_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesObra_obr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodPesObra_obr", Parameters.CodPesObra_obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcTotPrecoUnitReducao_Obr() As WhereParameter
                Get
                    ' The literal must keep Reducao at its end. Without it, the literal would name
                    ' PorcTotPrecoUnit_Obr while carrying this getter's parameter.
                    Dim where As WhereParameter = New WhereParameter("PorcTotPrecoUnitReducao_Obr", Parameters.PorcTotPrecoUnitReducao_Obr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every property in this class follows the same three steps: build, register,
            ''' return. A new column added here must keep its literal, its Parameters member and
            ''' its property name in step, and must register before returning. Otherwise the
            ''' returned parameter would not be part of the query.
            ''' </summary>
            Public ReadOnly Property NumPcbAvulsoPIX_obr() As WhereParameter
                Get
                    ' NumPcbAvulsoPIX_obr keeps PIX in capitals in both the literal and the
                    ' Parameters member.
                    Dim where As WhereParameter = New WhereParameter("NumPcbAvulsoPIX_obr", Parameters.NumPcbAvulsoPIX_obr, WhereParameter.Operand.Equal)
                    ' Like the rest, this last getter passes the entity's QuerySource rather than
                    ' any source of its own.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class

#End Region

    End Class

#End Region

End Class
