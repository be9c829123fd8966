' Builds join conditions on demand for a fixed set of named fields of the CodigoServicoFiscal
' entity, through the nested JoinClause.TearOffJoinParameter type. Each read-only property works
' as get-or-create over the shared _clause.JoinConditions collection. If a condition is already
' stored under the field's key, the property returns it. Otherwise it builds one from the matching
' Parameters member with an Equal operand, registers it with _clause.AddJoinCondition, and returns
' it. All getters share that one clause, so reading a property for the first time changes its
' state. Apart from the key and the parameter, every condition here gets the same constant
' arguments, ending with the literal "CodigoServicoFiscal".
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CodigoServicoFiscal
	Inherits SqlClientEntity

	#Region "Where Clause"
	Partial Public Class JoinClause

		#Region "TearOff's"
		Partial Public Class TearOffJoinParameter

#Region "JoinParameter Clause"
       ''' <summary>
       ''' Reading this property has a side effect. The first get registers a condition on _clause,
       ''' so even merely inspecting Num_csf leaves an equality condition in the join clause.
       ''' </summary>
       Public ReadOnly Property Num_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               ' The literal "Num_csf" must match the key under which AddJoinCondition stores the
               ' condition. If they differed, ContainsKey would never succeed and every read would
               ' add another condition.
               If _clause.JoinConditions.ContainsKey("Num_csf") Then
                   Return _clause.JoinConditions("Num_csf")
               Else
                   ' The arguments in order are the key, the value from Parameters, an empty
                   ' string, the Equal operand, False, Nothing and the constant
                   ' "CodigoServicoFiscal". Every property in this type passes the same values
                   ' except the key and the parameter.
                   Dim where As JoinCondition = New JoinCondition("Num_csf", Parameters.Num_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   ' No result from AddJoinCondition is checked, so the newly built condition is
                   ' returned as soon as registration completes. If AddJoinCondition throws, the
                   ' exception propagates and nothing is returned.
                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' Trace: with an empty clause, the first read of Descr_csf misses, builds and registers a
       ''' condition keyed "Descr_csf", and returns it. A second read takes the ContainsKey branch
       ''' and returns what is stored under that key.
       ''' </summary>
       Public ReadOnly Property Descr_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("Descr_csf") Then
                   Return _clause.JoinConditions("Descr_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("Descr_csf", Parameters.Descr_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' The value comes from Parameters.PorcBaseCalculoIRRF_csf at the moment of the first read.
       ''' Later reads return the stored condition without rebuilding it from Parameters.
       ''' </summary>
       Public ReadOnly Property PorcBaseCalculoIRRF_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("PorcBaseCalculoIRRF_csf") Then
                   Return _clause.JoinConditions("PorcBaseCalculoIRRF_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("PorcBaseCalculoIRRF_csf", Parameters.PorcBaseCalculoIRRF_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' Keys are per property, so reading PorcIRRF_csf and PorcBaseCalculoIRRF_csf yields two
       ''' separate conditions even though their names overlap.
       ''' </summary>
       Public ReadOnly Property PorcIRRF_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("PorcIRRF_csf") Then
                   Return _clause.JoinConditions("PorcIRRF_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("PorcIRRF_csf", Parameters.PorcIRRF_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' The collection is searched by the string literal "DeduzirNfIRRF_csf", not by the property
       ''' name. Renaming the property alone leaves the key unchanged.
       ''' </summary>
       Public ReadOnly Property DeduzirNfIRRF_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("DeduzirNfIRRF_csf") Then
                   Return _clause.JoinConditions("DeduzirNfIRRF_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("DeduzirNfIRRF_csf", Parameters.DeduzirNfIRRF_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' Which conditions the clause holds depends on which getters callers have touched.
       ''' ReterINSSMenorQueMinimo_csf contributes nothing until it is read.
       ''' </summary>
       Public ReadOnly Property ReterINSSMenorQueMinimo_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("ReterINSSMenorQueMinimo_csf") Then
                   Return _clause.JoinConditions("ReterINSSMenorQueMinimo_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("ReterINSSMenorQueMinimo_csf", Parameters.ReterINSSMenorQueMinimo_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' The operand is fixed to WhereParameter.Operand.Equal at creation, so the condition for
       ''' PorcBaseCalculoINSS_csf starts out as an equality test.
       ''' </summary>
       Public ReadOnly Property PorcBaseCalculoINSS_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("PorcBaseCalculoINSS_csf") Then
                   Return _clause.JoinConditions("PorcBaseCalculoINSS_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("PorcBaseCalculoINSS_csf", Parameters.PorcBaseCalculoINSS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' _clause must be assigned before this getter runs, because it is dereferenced on the
       ''' getter's first line, before any other step.
       ''' </summary>
       Public ReadOnly Property PorcINSS_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("PorcINSS_csf") Then
                   Return _clause.JoinConditions("PorcINSS_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("PorcINSS_csf", Parameters.PorcINSS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' Parameters.DeduzirNfINSS_csf is evaluated only in the creation branch. Once the key
       ''' exists, this getter never touches Parameters.
       ''' </summary>
       Public ReadOnly Property DeduzirNfINSS_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("DeduzirNfINSS_csf") Then
                   Return _clause.JoinConditions("DeduzirNfINSS_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("DeduzirNfINSS_csf", Parameters.DeduzirNfINSS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' To add a field, copy this block and change the property name, every occurrence of the key
       ''' string and the Parameters member together.
       ''' </summary>
       Public ReadOnly Property PorcBaseCalculoPIS_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("PorcBaseCalculoPIS_csf") Then
                   Return _clause.JoinConditions("PorcBaseCalculoPIS_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("PorcBaseCalculoPIS_csf", Parameters.PorcBaseCalculoPIS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' Check-then-add makes repeated reads of PorcPIS_csf leave a single entry under its key,
       ''' provided AddJoinCondition stores the condition under the first constructor argument.
       ''' </summary>
       Public ReadOnly Property PorcPIS_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("PorcPIS_csf") Then
                   Return _clause.JoinConditions("PorcPIS_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("PorcPIS_csf", Parameters.PorcPIS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' The local exists only so the same object can be both registered and returned. It is built
       ''' once per key and goes out of scope when the getter returns.
       ''' </summary>
       Public ReadOnly Property DeduzirNfPIS_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("DeduzirNfPIS_csf") Then
                   Return _clause.JoinConditions("DeduzirNfPIS_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("DeduzirNfPIS_csf", Parameters.DeduzirNfPIS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' Even if PorcBaseCalculoPIS_csf was read earlier, reading PorcBaseCalculoCOFINS_csf still
       ''' misses, because the lookup uses only its own key. One more entry is added.
       ''' </summary>
       Public ReadOnly Property PorcBaseCalculoCOFINS_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("PorcBaseCalculoCOFINS_csf") Then
                   Return _clause.JoinConditions("PorcBaseCalculoCOFINS_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("PorcBaseCalculoCOFINS_csf", Parameters.PorcBaseCalculoCOFINS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' The getter takes no argument, so the comparison value cannot be supplied here. It is
       ''' whatever Parameters.PorcCOFINS_csf holds when the condition is built.
       ''' </summary>
       Public ReadOnly Property PorcCOFINS_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("PorcCOFINS_csf") Then
                   Return _clause.JoinConditions("PorcCOFINS_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("PorcCOFINS_csf", Parameters.PorcCOFINS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' These getters never remove entries. Once "DeduzirNfCOFINS_csf" is present, every later
       ''' read on the same clause returns the stored condition.
       ''' </summary>
       Public ReadOnly Property DeduzirNfCOFINS_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("DeduzirNfCOFINS_csf") Then
                   Return _clause.JoinConditions("DeduzirNfCOFINS_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("DeduzirNfCOFINS_csf", Parameters.DeduzirNfCOFINS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' The fully qualified return type Talledex.UAU.DAL.JoinCondition and the short
       ''' JoinCondition used below name the same type, because the file imports Talledex.UAU.DAL.
       ''' </summary>
       Public ReadOnly Property PorcBaseCalculoCSLL_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("PorcBaseCalculoCSLL_csf") Then
                   Return _clause.JoinConditions("PorcBaseCalculoCSLL_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("PorcBaseCalculoCSLL_csf", Parameters.PorcBaseCalculoCSLL_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' Only the key "PorcCSLL_csf" and Parameters.PorcCSLL_csf distinguish this condition from
       ''' its neighbours. Every other argument matches theirs.
       ''' </summary>
       Public ReadOnly Property PorcCSLL_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("PorcCSLL_csf") Then
                   Return _clause.JoinConditions("PorcCSLL_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("PorcCSLL_csf", Parameters.PorcCSLL_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' The indexer below is reached only for a key that ContainsKey has just reported present.
       ''' </summary>
       Public ReadOnly Property DeduzirNfCSLL_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("DeduzirNfCSLL_csf") Then
                   Return _clause.JoinConditions("DeduzirNfCSLL_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("DeduzirNfCSLL_csf", Parameters.DeduzirNfCSLL_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' Every getter in this type shares the same _clause. An entry added by reading UsrCad_csf
       ''' is seen by any code that later reads _clause.JoinConditions.
       ''' </summary>
       Public ReadOnly Property UsrCad_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("UsrCad_csf") Then
                   Return _clause.JoinConditions("UsrCad_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("UsrCad_csf", Parameters.UsrCad_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' DataCad_csf is compared with Equal like every other field here, so this getter by itself
       ''' expresses no range on it.
       ''' </summary>
       Public ReadOnly Property DataCad_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("DataCad_csf") Then
                   Return _clause.JoinConditions("DataCad_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("DataCad_csf", Parameters.DataCad_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' Trace for a clause that already holds "AtInat_csf": ContainsKey returns True and the
       ''' stored condition is returned. Neither the constructor nor AddJoinCondition runs.
       ''' </summary>
       Public ReadOnly Property AtInat_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("AtInat_csf") Then
                   Return _clause.JoinConditions("AtInat_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("AtInat_csf", Parameters.AtInat_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' NumCimpIRRF_csf and the four NumCimp getters directly after it each use their own key, so
       ''' each registers an independent condition.
       ''' </summary>
       Public ReadOnly Property NumCimpIRRF_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("NumCimpIRRF_csf") Then
                   Return _clause.JoinConditions("NumCimpIRRF_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("NumCimpIRRF_csf", Parameters.NumCimpIRRF_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' The False and Nothing arguments are passed unchanged for NumCimpPIS_csf, as for every
       ''' other key. Whatever effect they have is decided inside the JoinCondition constructor.
       ''' </summary>
       Public ReadOnly Property NumCimpPIS_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("NumCimpPIS_csf") Then
                   Return _clause.JoinConditions("NumCimpPIS_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("NumCimpPIS_csf", Parameters.NumCimpPIS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       Public ReadOnly Property NumCimpCOFINS_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("NumCimpCOFINS_csf") Then
                   Return _clause.JoinConditions("NumCimpCOFINS_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("NumCimpCOFINS_csf", Parameters.NumCimpCOFINS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       Public ReadOnly Property NumCimpCSLL_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("NumCimpCSLL_csf") Then
                   Return _clause.JoinConditions("NumCimpCSLL_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("NumCimpCSLL_csf", Parameters.NumCimpCSLL_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       Public ReadOnly Property NumCimpINSS_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("NumCimpINSS_csf") Then
                   Return _clause.JoinConditions("NumCimpINSS_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("NumCimpINSS_csf", Parameters.NumCimpINSS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' The third argument is an empty string for every field, so PorcBaseCalculoISS_csf gets no
       ''' per-field value in that position.
       ''' </summary>
       Public ReadOnly Property PorcBaseCalculoISS_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("PorcBaseCalculoISS_csf") Then
                   Return _clause.JoinConditions("PorcBaseCalculoISS_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("PorcBaseCalculoISS_csf", Parameters.PorcBaseCalculoISS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       Public ReadOnly Property PorcISS_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("PorcISS_csf") Then
                   Return _clause.JoinConditions("PorcISS_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("PorcISS_csf", Parameters.PorcISS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' The first read of DeduzirNfISS_csf constructs, registers and only then returns. A caller
       ''' therefore receives a condition only after AddJoinCondition has completed for it.
       ''' </summary>
       Public ReadOnly Property DeduzirNfISS_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("DeduzirNfISS_csf") Then
                   Return _clause.JoinConditions("DeduzirNfISS_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("DeduzirNfISS_csf", Parameters.DeduzirNfISS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' NumCimpISS_csf sits apart from the other NumCimp getters but behaves the same, keyed on
       ''' its own literal.
       ''' </summary>
       Public ReadOnly Property NumCimpISS_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("NumCimpISS_csf") Then
                   Return _clause.JoinConditions("NumCimpISS_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("NumCimpISS_csf", Parameters.NumCimpISS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' A second read of UsoPara_csf on the same clause goes through the ContainsKey branch,
       ''' costing one lookup and one indexer access.
       ''' </summary>
       Public ReadOnly Property UsoPara_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("UsoPara_csf") Then
                   Return _clause.JoinConditions("UsoPara_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("UsoPara_csf", Parameters.UsoPara_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' The literal "CodigoTtsr_csf" appears three times, in the check, the indexer and the
       ''' constructor. Editing one without the others stops the stored condition from being found
       ''' again.
       ''' </summary>
       Public ReadOnly Property CodigoTtsr_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("CodigoTtsr_csf") Then
                   Return _clause.JoinConditions("CodigoTtsr_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("CodigoTtsr_csf", Parameters.CodigoTtsr_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' The key "PorcBaseCalculoINSSAdicional_csf" differs from "PorcBaseCalculoINSS_csf", so
       ''' these two properties never return each other's condition.
       ''' </summary>
       Public ReadOnly Property PorcBaseCalculoINSSAdicional_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("PorcBaseCalculoINSSAdicional_csf") Then
                   Return _clause.JoinConditions("PorcBaseCalculoINSSAdicional_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("PorcBaseCalculoINSSAdicional_csf", Parameters.PorcBaseCalculoINSSAdicional_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       Public ReadOnly Property PorcINSSAdicional_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("PorcINSSAdicional_csf") Then
                   Return _clause.JoinConditions("PorcINSSAdicional_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("PorcINSSAdicional_csf", Parameters.PorcINSSAdicional_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       Public ReadOnly Property DeduzirNfINSSAdicional_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("DeduzirNfINSSAdicional_csf") Then
                   Return _clause.JoinConditions("DeduzirNfINSSAdicional_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("DeduzirNfINSSAdicional_csf", Parameters.DeduzirNfINSSAdicional_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' TipoINSSAdicional_csf starts as an equality condition on its Parameters value. It is
       ''' created only when this getter first finds the key absent.
       ''' </summary>
       Public ReadOnly Property TipoINSSAdicional_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("TipoINSSAdicional_csf") Then
                   Return _clause.JoinConditions("TipoINSSAdicional_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("TipoINSSAdicional_csf", Parameters.TipoINSSAdicional_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' Separate _clause objects keep separate entries, so a condition registered through one is
       ''' not found when reading through another.
       ''' </summary>
       Public ReadOnly Property CodigoCsrf_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("CodigoCsrf_csf") Then
                   Return _clause.JoinConditions("CodigoCsrf_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("CodigoCsrf_csf", Parameters.CodigoCsrf_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' CapISS_csf begins the Cap getters. Each of them registers its condition only on demand,
       ''' just like the Porc and DeduzirNf getters.
       ''' </summary>
       Public ReadOnly Property CapISS_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("CapISS_csf") Then
                   Return _clause.JoinConditions("CapISS_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("CapISS_csf", Parameters.CapISS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' Trace: reading CapIRRF_csf and then CapISS_csf adds two entries. Reading CapIRRF_csf
       ''' again adds none.
       ''' </summary>
       Public ReadOnly Property CapIRRF_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("CapIRRF_csf") Then
                   Return _clause.JoinConditions("CapIRRF_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("CapIRRF_csf", Parameters.CapIRRF_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       Public ReadOnly Property CapPIS_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("CapPIS_csf") Then
                   Return _clause.JoinConditions("CapPIS_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("CapPIS_csf", Parameters.CapPIS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' The last constructor argument is the same literal for CapCOFINS_csf as for every other
       ''' getter here, so it does not tell the conditions apart. Only the key does.
       ''' </summary>
       Public ReadOnly Property CapCOFINS_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("CapCOFINS_csf") Then
                   Return _clause.JoinConditions("CapCOFINS_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("CapCOFINS_csf", Parameters.CapCOFINS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       Public ReadOnly Property CapCSLL_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("CapCSLL_csf") Then
                   Return _clause.JoinConditions("CapCSLL_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("CapCSLL_csf", Parameters.CapCSLL_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' CapINSS_csf is keyed independently of PorcINSS_csf and DeduzirNfINSS_csf, so reading all
       ''' three leaves three entries.
       ''' </summary>
       Public ReadOnly Property CapINSS_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("CapINSS_csf") Then
                   Return _clause.JoinConditions("CapINSS_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("CapINSS_csf", Parameters.CapINSS_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

       ''' <summary>
       ''' As with every getter above, reading CodigoTnrr_csf only to see whether it exists still
       ''' adds its condition. Checking _clause.JoinConditions.ContainsKey("CodigoTnrr_csf")
       ''' directly leaves the clause unchanged.
       ''' </summary>
       Public ReadOnly Property CodigoTnrr_csf() As Talledex.UAU.DAL.JoinCondition
           Get
               If _clause.JoinConditions.ContainsKey("CodigoTnrr_csf") Then
                   Return _clause.JoinConditions("CodigoTnrr_csf")
               Else
                   Dim where As JoinCondition = New JoinCondition("CodigoTnrr_csf", Parameters.CodigoTnrr_csf, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscal")
                   _clause.AddJoinCondition(where)

                   Return where
               End If
           End Get
       End Property

#End Region	'JoinParameter Clause

		End Class		'JoinParameter TearOff's	

		#End Region

	End Class	

	#End Region	'Where Clause
	
End Class
