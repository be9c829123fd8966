' Builds equality filter conditions for the _Parc_Proc entity's query, with one read-only property
' per column, inside the nested WhereClause of this partial MustInherit class. Each getter creates
' a WhereParameter from the column name as a string, the matching Parameters member and
' Operand.Equal. It then passes that object with the entity's QuerySource to
' Query.AddWhereParemeter and returns it. The tear-off keeps only the WhereClause given to its
' constructor and reaches the entity through that clause's _entity on every read, so the clause
' must already lead to an entity with a usable Query before any property is read. Conditions reach
' the query in the order the properties are read.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Parc_Proc
    Inherits SqlClientEntity


#Region " Where Clause "
    Partial Public Class WhereClause

#Region "TearOff's class"

        ''' <summary>
        ''' Hidden from COM interop: every getter here changes query state as a side effect, so
        ''' a COM client reading properties the way it reads plain data would add conditions it
        ''' never meant to add.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Holds the owning WhereClause. Every getter goes through _clause._entity, so a
            ''' Nothing clause makes each property read throw NullReferenceException instead of
            ''' failing here.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                ' The reference is stored without any check, and nothing touches _clause._entity
                ' until a getter runs, so a clause whose entity is not set yet only fails at the
                ' first property read.
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Reading this property is not a pure get: each read builds a new condition and
            ''' appends it to the entity's query. Two reads add two conditions, and a debugger
            ''' watch or tooltip that evaluates the property adds one too. Read it once per
            ''' condition wanted and keep the returned object.
            ''' </summary>
            Public ReadOnly Property Empresa_proc() As WhereParameter
                Get
                    ' The first argument is the column name exactly as the property spells it,
                    ' with the same casing as the Parameters member. When renaming a column,
                    ' change the property, the string and the Parameters member together.
                    Dim where As WhereParameter = New WhereParameter("Empresa_proc", Parameters.Empresa_proc, WhereParameter.Operand.Equal)
                    ' The condition is registered before it is returned, so it takes part in
                    ' the query even if the caller discards the return value.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Returns the same instance that was handed to AddWhereParemeter, not a
                    ' copy made here, so the caller works with the object the query was given.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern as Empresa_proc: a fresh WhereParameter per read, appended to the
            ''' query, Equal operand. The properties below differ only in column name and
            ''' Parameters member.
            ''' </summary>
            Public ReadOnly Property Obra_Proc() As WhereParameter
                Get
                    ' No comparison value is passed here: the getter takes no argument, and the
                    ' WhereParameter is built only from the column name, the Parameters member and
                    ' the operand.
                    Dim where As WhereParameter = New WhereParameter("Obra_Proc", Parameters.Obra_Proc, WhereParameter.Operand.Equal)
                    ' Query and QuerySource are both fetched from _clause._entity at this moment
                    ' rather than cached when the tear-off was built, so each read targets
                    ' whatever entity the clause holds at that time.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' If AddWhereParemeter throws, this line is never reached and the caller gets
                    ' no WhereParameter, even though one was already constructed for "Obra_Proc".
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: reading Obra_Proc, then Num_Proc, then Num_Proc again makes three
            ''' AddWhereParemeter calls in that order, and two of them carry the column name
            ''' "Num_Proc".
            ''' </summary>
            Public ReadOnly Property Num_Proc() As WhereParameter
                Get
                    ' The string literal and the Parameters member must name the same column, or
                    ' the condition pairs one column's name with another column's parameter
                    ' object.
                    Dim where As WhereParameter = New WhereParameter("Num_Proc", Parameters.Num_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Nothing in this getter looks for an earlier condition on "NumParc_Proc", so a second
            ''' read makes another AddWhereParemeter call rather than replacing the first.
            ''' </summary>
            Public ReadOnly Property NumParc_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumParc_Proc", Parameters.NumParc_Proc, WhereParameter.Operand.Equal)
                    ' The condition is registered under the entity's QuerySource, which every
                    ' getter in this class passes the same way, so all reads on one entity hand
                    ' their conditions to one source.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Date columns here, like the due date, also get the Equal operand. A single read
            ''' of this property gives an equality condition, not a range.
            ''' </summary>
            Public ReadOnly Property DtVencParc_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtVencParc_Proc", Parameters.DtVencParc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Operand.Equal is the only operand used anywhere in this class, so a read of this
            ''' property never produces any other kind of comparison on "DtPagParc_Proc".
            ''' </summary>
            Public ReadOnly Property DtPagParc_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtPagParc_Proc", Parameters.DtPagParc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Amount columns use the same Equal operand. Each read matches one exact value, so
            ''' filtering an amount range takes more than a single read.
            ''' </summary>
            Public ReadOnly Property ValorParc_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorParc_Proc", Parameters.ValorParc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' No lock guards this or any other getter, so two threads reading properties of the
            ''' same tear-off call AddWhereParemeter on the same Query at the same time.
            ''' </summary>
            Public ReadOnly Property ProvParc_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ProvParc_Proc", Parameters.ProvParc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read runs New again, so two reads of this property return two separately built
            ''' objects, both carrying "VlDocFisc_Proc".
            ''' </summary>
            Public ReadOnly Property VlDocFisc_Proc() As WhereParameter
                Get
                    ' Parameters.VlDocFisc_Proc is evaluated on every read as part of building the
                    ' WhereParameter, not once when the tear-off is created.
                    Dim where As WhereParameter = New WhereParameter("VlDocFisc_Proc", Parameters.VlDocFisc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Status and type columns such as this one follow the same rule: one read appends
            ''' one equality condition on this column only.
            ''' </summary>
            Public ReadOnly Property StatusParc_proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("StatusParc_proc", Parameters.StatusParc_proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: reading StatusParc_proc and then BanContParc_proc gives two calls in that
            ''' order, one on "StatusParc_proc" and one on "BanContParc_proc", both with
            ''' Operand.Equal.
            ''' </summary>
            Public ReadOnly Property BanContParc_proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("BanContParc_proc", Parameters.BanContParc_proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Conta_Proc and ConvenioConta_Proc further down are separate properties with separate
            ''' literals, and the literal is passed whole, so a read here names only "Conta_Proc".
            ''' </summary>
            Public ReadOnly Property Conta_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Conta_Proc", Parameters.Conta_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The spelling has a lower-case p in both "pag" and "proc". The property name, the
            ''' literal and the Parameters member all use that same spelling.
            ''' </summary>
            Public ReadOnly Property TipopagParc_proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipopagParc_proc", Parameters.TipopagParc_proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each getter stands alone, so adding a column means copying one property and changing
            ''' its three uses of the name: property, literal and Parameters member. No list
            ''' elsewhere in this class needs updating.
            ''' </summary>
            Public ReadOnly Property PrioParc_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PrioParc_Proc", Parameters.PrioParc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UsrConfDt_Proc, UsrConfVl_Proc, UsrConfQdade_Proc and UsrConfEmiss_Proc are four
            ''' separate columns here. Filtering on all four takes four reads and four
            ''' AddWhereParemeter calls.
            ''' </summary>
            Public ReadOnly Property UsrConfDt_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrConfDt_Proc", Parameters.UsrConfDt_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A read of UsrConfVl_Proc touches neither of its neighbours. Only the literal
            ''' "UsrConfVl_Proc" and its own Parameters member go into the condition.
            ''' </summary>
            Public ReadOnly Property UsrConfVl_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrConfVl_Proc", Parameters.UsrConfVl_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrConfQdade_Proc() As WhereParameter
                Get
                    ' If the entity's Query is Nothing, calling AddWhereParemeter on it throws
                    ' after this WhereParameter is built, so that read adds no condition on
                    ' "UsrConfQdade_Proc".
                    Dim where As WhereParameter = New WhereParameter("UsrConfQdade_Proc", Parameters.UsrConfQdade_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrConfEmiss_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrConfEmiss_Proc", Parameters.UsrConfEmiss_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Conf_Proc and ConfEmissao_Proc are distinct columns with distinct literals, and
            ''' reading one adds nothing for the other.
            ''' </summary>
            Public ReadOnly Property Conf_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Conf_Proc", Parameters.Conf_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: reading UsrConfEmiss_Proc and then ConfEmissao_Proc adds two conditions in
            ''' read order, even though both names mention emission.
            ''' </summary>
            Public ReadOnly Property ConfEmissao_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ConfEmissao_Proc", Parameters.ConfEmissao_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: reading TipoChq_Proc and then ChqNome_Proc once each adds two conditions,
            ''' with "TipoChq_Proc" handed over first because AddWhereParemeter is called in read
            ''' order.
            ''' </summary>
            Public ReadOnly Property TipoChq_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoChq_Proc", Parameters.TipoChq_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChqNome_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ChqNome_Proc", Parameters.ChqNome_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' AcrescParc_Proc and DescParc_Proc each build a single Equal condition, and this
            ''' class has no property that combines the two columns in one read.
            ''' </summary>
            Public ReadOnly Property AcrescParc_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AcrescParc_Proc", Parameters.AcrescParc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescParc_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DescParc_Proc", Parameters.DescParc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getter's only output besides the side effect is the WhereParameter for
            ''' "DocEntreg_Proc"; nothing else on the tear-off or the clause is changed by this
            ''' class.
            ''' </summary>
            Public ReadOnly Property DocEntreg_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DocEntreg_Proc", Parameters.DocEntreg_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataConfDt_Proc, DataConfVl_Proc and DataConfQdade_Proc sit next to the UsrConf
            ''' properties but carry their own literals, so a condition from one never names
            ''' another's column.
            ''' </summary>
            Public ReadOnly Property DataConfDt_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataConfDt_Proc", Parameters.DataConfDt_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataConfVl_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataConfVl_Proc", Parameters.DataConfVl_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataConfQdade_Proc() As WhereParameter
                Get
                    ' Example: reading DataConfVl_Proc, DataConfQdade_Proc and DataConfVl_Proc
                    ' again hands three conditions to the query, and two of them name
                    ' "DataConfVl_Proc".
                    Dim where As WhereParameter = New WhereParameter("DataConfQdade_Proc", Parameters.DataConfQdade_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Boleto fields (bar code, status, cedente data, nosso numero) each have their own
            ''' property. Filtering by several of them means reading each property once, and
            ''' each read appends its own condition.
            ''' </summary>
            Public ReadOnly Property CodigoBarra_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodigoBarra_Proc", Parameters.CodigoBarra_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: reading CodigoBarra_Proc and then StatusBoleto_Proc makes two
            ''' AddWhereParemeter calls with the same QuerySource, first "CodigoBarra_Proc", then
            ''' "StatusBoleto_Proc".
            ''' </summary>
            Public ReadOnly Property StatusBoleto_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("StatusBoleto_Proc", Parameters.StatusBoleto_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getter reads from the entity only while it runs, and a tear-off held for a long
            ''' time still reaches the clause's current _entity when Grupo_Proc is read.
            ''' </summary>
            Public ReadOnly Property Grupo_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Grupo_Proc", Parameters.Grupo_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DocFiscal_Proc, VlDocFisc_Proc and DtDocFisc_Proc are three separate properties
            ''' spread through the class. The order they are declared in has no effect; only the
            ''' order of reads decides the order of the calls.
            ''' </summary>
            Public ReadOnly Property DocFiscal_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DocFiscal_Proc", Parameters.DocFiscal_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ObsPag_Proc and ObsEntreg_Proc are separate columns, each getting its own
            ''' WhereParameter with Operand.Equal on each read.
            ''' </summary>
            Public ReadOnly Property ObsPag_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObsPag_Proc", Parameters.ObsPag_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsEntreg_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObsEntreg_Proc", Parameters.ObsEntreg_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The literal "DtDocFisc_Proc" is the name handed to the query for this condition.
            ''' Changing the property name alone leaves the literal pointing at the old column.
            ''' </summary>
            Public ReadOnly Property DtDocFisc_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtDocFisc_Proc", Parameters.DtDocFisc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: reading DtEnvio_Proc twice makes two AddWhereParemeter calls with identical
            ''' column names and operands. This getter does not merge or skip the second one.
            ''' </summary>
            Public ReadOnly Property DtEnvio_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtEnvio_Proc", Parameters.DtEnvio_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' AgCedente_Proc and CodigoCedente_Proc are two different columns, so filtering on
            ''' both takes one read of each.
            ''' </summary>
            Public ReadOnly Property AgCedente_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AgCedente_Proc", Parameters.AgCedente_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoCedente_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodigoCedente_Proc", Parameters.CodigoCedente_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The literal is passed whole to WhereParameter, so "NossoNumero_Proc" is matched only
            ''' as this exact column name, never as a part of another one.
            ''' </summary>
            Public ReadOnly Property NossoNumero_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NossoNumero_Proc", Parameters.NossoNumero_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ObraFisc_Proc and Obra_Proc near the top of the class are separate properties.
            ''' Reading one never adds a condition on the other.
            ''' </summary>
            Public ReadOnly Property ObraFisc_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObraFisc_Proc", Parameters.ObraFisc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' EndEntr_Proc and EndPag_Proc are two separate columns here, each needing its own
            ''' read.
            ''' </summary>
            Public ReadOnly Property EndEntr_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EndEntr_Proc", Parameters.EndEntr_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EndPag_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EndPag_Proc", Parameters.EndPag_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Like every other getter, reading NumReg_Proc changes the query through
            ''' _clause._entity and gives no way to undo the added condition from this class.
            ''' </summary>
            Public ReadOnly Property NumReg_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumReg_Proc", Parameters.NumReg_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' HistLanc_Proc and HistLancPago_Proc share a prefix but pass different whole
            ''' literals, so a read of one names only its own column.
            ''' </summary>
            Public ReadOnly Property HistLanc_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("HistLanc_Proc", Parameters.HistLanc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: reading CategMovFin_Proc after HistLanc_Proc makes "HistLanc_Proc" the
            ''' earlier of the two conditions handed to AddWhereParemeter.
            ''' </summary>
            Public ReadOnly Property CategMovFin_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CategMovFin_Proc", Parameters.CategMovFin_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLancPago_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("HistLancPago_Proc", Parameters.HistLancPago_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' "ConvenioConta_Proc" is its own column, distinct from "Conta_Proc". Each property
            ''' passes only its own literal and Parameters member.
            ''' </summary>
            Public ReadOnly Property ConvenioConta_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ConvenioConta_Proc", Parameters.ConvenioConta_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Property names keep the casing of their columns, with both _proc and _Proc
            ''' endings. The string literal must match each property exactly as written, not a
            ''' normalized form.
            ''' </summary>
            Public ReadOnly Property DataAprovEmissao_proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataAprovEmissao_proc", Parameters.DataAprovEmissao_proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataAprovEmissao_proc and UsrAprovEmissao_proc both end in lower-case _proc, and the
            ''' literal and the Parameters member for each use that casing.
            ''' </summary>
            Public ReadOnly Property UsrAprovEmissao_proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrAprovEmissao_proc", Parameters.UsrAprovEmissao_proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This one ends in _Proc with a capital P, unlike its _proc neighbours, and all three
            ''' uses of the name keep that capital.
            ''' </summary>
            Public ReadOnly Property DataInicioCorrecao_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataInicioCorrecao_Proc", Parameters.DataInicioCorrecao_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The lower-case _proc ending appears in the property name, in "IndiceReajuste_proc"
            ''' and in Parameters.IndiceReajuste_proc. All three must change together when the name
            ''' changes.
            ''' </summary>
            Public ReadOnly Property IndiceReajuste_proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IndiceReajuste_proc", Parameters.IndiceReajuste_proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read of EnviadoComoRiscoSacado_proc adds one more equality condition. To stop
            ''' filtering on it, callers must avoid reading the property, since this class offers no
            ''' removal.
            ''' </summary>
            Public ReadOnly Property EnviadoComoRiscoSacado_proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EnviadoComoRiscoSacado_proc", Parameters.EnviadoComoRiscoSacado_proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: reading CodPesNovoBeneficiario_proc once and PixTxid_Proc once gives
            ''' exactly two AddWhereParemeter calls in that order.
            ''' </summary>
            Public ReadOnly Property CodPesNovoBeneficiario_proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodPesNovoBeneficiario_proc", Parameters.CodPesNovoBeneficiario_proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The PIX fields follow the same pattern as all the others. Reading
            ''' PixCopiaCola_Proc and PixTxid_Proc each appends a separate equality condition.
            ''' </summary>
            Public ReadOnly Property PixCopiaCola_Proc() As WhereParameter
                Get
                    ' As in every getter, the WhereParameter is built before any entity member is
                    ' touched, so Parameters.PixCopiaCola_Proc is evaluated even on a read that
                    ' then fails at the query.
                    Dim where As WhereParameter = New WhereParameter("PixCopiaCola_Proc", Parameters.PixCopiaCola_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PixTxid_Proc is the last property, followed only by the _clause field. A new column
            ''' added after it follows the same three-line getter with the name in its three places.
            ''' </summary>
            Public ReadOnly Property PixTxid_Proc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PixTxid_Proc", Parameters.PixTxid_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set only in the constructor and never reassigned in this class, so every
            ''' condition built by this instance goes to the same clause's entity.
            ''' </summary>
            Private _clause As WhereClause
        End Class

#End Region

    End Class

#End Region

End Class
