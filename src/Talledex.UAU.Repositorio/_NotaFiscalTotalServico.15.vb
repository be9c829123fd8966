' Builds, caches and hands out JoinCondition objects for the columns of NotaFiscalTotalServico,
' with one read-only property per column. JoinClause properties each read the TearOff member of
' the same name once and keep the result in a private field, so later reads return that stored
' condition. TearOffJoinParameter wraps a single JoinParameter. Each property read looks the
' column name up in that clause's JoinConditions. On the first read it builds an Operand.Equal
' condition from the matching Parameters entry and registers it, and later reads return the
' registered one. All state lives in the JoinParameter's dictionary and in the JoinClause backing
' fields, and no property has to be read before another.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _NotaFiscalTotalServico
	Inherits SqlClientEntity

#Region "Where Clause"
   Partial Public Class JoinClause

       ''' <summary>
       ''' Each property here caches what TearOff returns on the first read in its own backing
       ''' field. Later reads return that same JoinCondition instance without going back to
       ''' TearOff.
       ''' </summary>
       public ReadOnly Property PorcISSRetido_nfts() As JoinCondition
           Get
               ' The cache counts as filled only when the field is not Nothing. If TearOff
               ' returns Nothing, the next read asks TearOff again instead of caching the empty
               ' result.
               If _PorcISSRetido_nfts_J Is Nothing Then
                   ' TearOff is read only here in this getter, so the first non-Nothing value it
                   ' returns becomes this column's condition for the rest of this JoinClause
                   ' instance's life.
                   _PorcISSRetido_nfts_J = TearOff.PorcISSRetido_nfts
               End If
               ' Every read returns one shared object, so any state set on the condition through
               ' one reference is seen through every other reference to it.
               Return _PorcISSRetido_nfts_J
           End Get
       End Property

       ''' <summary>
       ''' Same pattern as PorcISSRetido_nfts. Each property needs its own backing field; a new
       ''' column that reused another field would return that other column's condition.
       ''' </summary>
       public ReadOnly Property ValISSRetido_nfts() As JoinCondition
           Get
               If _ValISSRetido_nfts_J Is Nothing Then
                   _ValISSRetido_nfts_J = TearOff.ValISSRetido_nfts
               End If
               Return _ValISSRetido_nfts_J
           End Get
       End Property

       ''' <summary>
       ''' The NumCimp properties for ISS, IRRF, PIS, COFINS, CSLL and INSS form one run. Each reads
       ''' the TearOff member with exactly the same name as the property, so a rename has to be made
       ''' on both sides together.
       ''' </summary>
       public ReadOnly Property NumCimpISS_nfts() As JoinCondition
           Get
               If _NumCimpISS_nfts_J Is Nothing Then
                   _NumCimpISS_nfts_J = TearOff.NumCimpISS_nfts
               End If
               Return _NumCimpISS_nfts_J
           End Get
       End Property

       public ReadOnly Property NumCimpIRRF_nfts() As JoinCondition
           Get
               If _NumCimpIRRF_nfts_J Is Nothing Then
                   _NumCimpIRRF_nfts_J = TearOff.NumCimpIRRF_nfts
               End If
               Return _NumCimpIRRF_nfts_J
           End Get
       End Property

       public ReadOnly Property NumCimpPIS_nfts() As JoinCondition
           Get
               If _NumCimpPIS_nfts_J Is Nothing Then
                   _NumCimpPIS_nfts_J = TearOff.NumCimpPIS_nfts
               End If
               Return _NumCimpPIS_nfts_J
           End Get
       End Property

       public ReadOnly Property NumCimpCOFINS_nfts() As JoinCondition
           Get
               If _NumCimpCOFINS_nfts_J Is Nothing Then
                   _NumCimpCOFINS_nfts_J = TearOff.NumCimpCOFINS_nfts
               End If
               Return _NumCimpCOFINS_nfts_J
           End Get
       End Property

       ''' <summary>
       ''' This property and its TearOff member are spelled CSLL, while the TearOffJoinParameter
       ''' keys further down are spelled CSSL. The two spellings name different members and each
       ''' must be kept as written.
       ''' </summary>
       public ReadOnly Property NumCimpCSLL_nfts() As JoinCondition
           Get
               If _NumCimpCSLL_nfts_J Is Nothing Then
                   _NumCimpCSLL_nfts_J = TearOff.NumCimpCSLL_nfts
               End If
               Return _NumCimpCSLL_nfts_J
           End Get
       End Property

       public ReadOnly Property NumCimpINSS_nfts() As JoinCondition
           Get
               If _NumCimpINSS_nfts_J Is Nothing Then
                   _NumCimpINSS_nfts_J = TearOff.NumCimpINSS_nfts
               End If
               Return _NumCimpINSS_nfts_J
           End Get
       End Property


       ''' <summary>
       ''' The CBS and IBS rate, base, amount and reduction properties below cache exactly like the
       ''' ones above, one backing field per column.
       ''' </summary>
       public ReadOnly Property PorcCBS_nfts() As JoinCondition
           Get
               If _PorcCBS_nfts_J Is Nothing Then
                   _PorcCBS_nfts_J = TearOff.PorcCBS_nfts
               End If
               Return _PorcCBS_nfts_J
           End Get
       End Property

       ''' <summary>
       ''' Each Efetiva variant has its own backing field and TearOff member. Reading PorcCBS_nfts
       ''' does not fill _PorcCBSEfetiva_nfts_J, so each of the two is fetched from TearOff
       ''' separately on its own first read.
       ''' </summary>
       public ReadOnly Property PorcCBSEfetiva_nfts() As JoinCondition
           Get
               If _PorcCBSEfetiva_nfts_J Is Nothing Then
                   _PorcCBSEfetiva_nfts_J = TearOff.PorcCBSEfetiva_nfts
               End If
               Return _PorcCBSEfetiva_nfts_J
           End Get
       End Property

       public ReadOnly Property PorcIBSUF_nfts() As JoinCondition
           Get
               If _PorcIBSUF_nfts_J Is Nothing Then
                   _PorcIBSUF_nfts_J = TearOff.PorcIBSUF_nfts
               End If
               Return _PorcIBSUF_nfts_J
           End Get
       End Property

       public ReadOnly Property PorcIBSUFEfetiva_nfts() As JoinCondition
           Get
               If _PorcIBSUFEfetiva_nfts_J Is Nothing Then
                   _PorcIBSUFEfetiva_nfts_J = TearOff.PorcIBSUFEfetiva_nfts
               End If
               Return _PorcIBSUFEfetiva_nfts_J
           End Get
       End Property

       ''' <summary>
       ''' IBS rates are split into a UF column and a Municipio column, each with an Efetiva
       ''' counterpart. That gives four IBS rate properties, each with its own backing field.
       ''' </summary>
       public ReadOnly Property PorcIBSMunicipio_nfts() As JoinCondition
           Get
               If _PorcIBSMunicipio_nfts_J Is Nothing Then
                   _PorcIBSMunicipio_nfts_J = TearOff.PorcIBSMunicipio_nfts
               End If
               Return _PorcIBSMunicipio_nfts_J
           End Get
       End Property

       public ReadOnly Property PorcIBSMunicipioEfetiva_nfts() As JoinCondition
           Get
               If _PorcIBSMunicipioEfetiva_nfts_J Is Nothing Then
                   _PorcIBSMunicipioEfetiva_nfts_J = TearOff.PorcIBSMunicipioEfetiva_nfts
               End If
               Return _PorcIBSMunicipioEfetiva_nfts_J
           End Get
       End Property

       ''' <summary>
       ''' A single ValBaseCBSIBS_nfts property serves as the base for both CBS and IBS, while the
       ''' rate and value properties around it are separate per tax.
       ''' </summary>
       public ReadOnly Property ValBaseCBSIBS_nfts() As JoinCondition
           Get
               If _ValBaseCBSIBS_nfts_J Is Nothing Then
                   _ValBaseCBSIBS_nfts_J = TearOff.ValBaseCBSIBS_nfts
               End If
               Return _ValBaseCBSIBS_nfts_J
           End Get
       End Property

       public ReadOnly Property ValCBS_nfts() As JoinCondition
           Get
               If _ValCBS_nfts_J Is Nothing Then
                   _ValCBS_nfts_J = TearOff.ValCBS_nfts
               End If
               ' ValCBS_nfts, ValIBSUF_nfts and ValIBSMunicipio_nfts cache independently. First
               ' reads of all three mean three TearOff reads, one per column, and repeat reads
               ' make none as long as the values were not Nothing.
               Return _ValCBS_nfts_J
           End Get
       End Property

       public ReadOnly Property ValIBSUF_nfts() As JoinCondition
           Get
               If _ValIBSUF_nfts_J Is Nothing Then
                   _ValIBSUF_nfts_J = TearOff.ValIBSUF_nfts
               End If
               Return _ValIBSUF_nfts_J
           End Get
       End Property

       public ReadOnly Property ValIBSMunicipio_nfts() As JoinCondition
           Get
               If _ValIBSMunicipio_nfts_J Is Nothing Then
                   _ValIBSMunicipio_nfts_J = TearOff.ValIBSMunicipio_nfts
               End If
               Return _ValIBSMunicipio_nfts_J
           End Get
       End Property

       ''' <summary>
       ''' The two reduction properties are independent caches. Filling one leaves the other's
       ''' backing field Nothing until it is read itself.
       ''' </summary>
       public ReadOnly Property PorcentReducaoCBS_nfts() As JoinCondition
           Get
               If _PorcentReducaoCBS_nfts_J Is Nothing Then
                   _PorcentReducaoCBS_nfts_J = TearOff.PorcentReducaoCBS_nfts
               End If
               Return _PorcentReducaoCBS_nfts_J
           End Get
       End Property

       public ReadOnly Property PorcentReducaoIBS_nfts() As JoinCondition
           Get
               If _PorcentReducaoIBS_nfts_J Is Nothing Then
                   _PorcentReducaoIBS_nfts_J = TearOff.PorcentReducaoIBS_nfts
               End If
               Return _PorcentReducaoIBS_nfts_J
           End Get
       End Property


	#Region "JoinParameter Class"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class TearOffJoinParameter

		''' <summary>
		''' Wraps one JoinParameter and keeps all its state in that clause's JoinConditions. Two
		''' wrappers over the same clause share their conditions, while wrappers over different
		''' clauses do not. Nothing is not rejected here, so a Nothing clause fails only at the
		''' first property read, with a NullReferenceException.
		''' </summary>
		Public Sub New(ByVal clause As JoinParameter)
			' Every property reads and writes JoinConditions through this field, so the
			' constructor alone decides which clause a wrapper fills.
			Me._clause = clause
		End Sub
	

		''' <summary>
		''' Get-or-create. The first read builds the condition and registers it on the clause,
		''' and later reads return the registered instance. Reading a property again therefore
		''' adds no second condition for the same column.
		''' </summary>
		Public ReadOnly Property Empresa_nfts() As JoinCondition
			Get
				' Both branches assign where. The initial Nothing is returned only if the
				' clause itself holds Nothing under this key.
				Dim where As JoinCondition = Nothing
				' The column name appears three times: in ContainsKey, in the JoinCondition
				' constructor and in the indexer below. All three must stay identical. The
				' existing-condition branch only works when the condition is found under the
				' name looked up here. If the copies drifted apart, every read would build and
				' add another condition.
				If Not Me._clause.JoinConditions.ContainsKey("Empresa_nfts") Then
					' Every condition in this class uses Operand.Equal and the same remaining
					' arguments. Only the column name and the matching entry from Parameters
					' change per property. A new column copies this line with both of those
					' swapped.
					where = New JoinCondition("Empresa_nfts", _NotaFiscalTotalServico.Parameters.Empresa_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					' Registering before returning is what sends the next read into the Else
					' branch, where it gets this same object.
					Me._clause.AddJoinCondition(where)
				Else
					' This branch runs on every read after the first. It also runs when other
					' code has already put a condition under this key into the clause. In that
					' case the existing condition is returned as is, whatever arguments it was
					' built with.
					where = Me._clause.JoinConditions("Empresa_nfts")
				End If
				' Worked case: on a clause with no conditions, the first read of Empresa_nfts
				' finds no key, builds one condition and adds it. A second read finds the key and
				' returns that same object, so the clause still holds exactly one condition for
				' Empresa_nfts.
				Return where
			End Get
		End Property

		''' <summary>
		''' Reads of different properties are independent. Reading Empresa_nfts and then NumNf_nfts
		''' on an empty clause adds two conditions, one under each key. The order of the reads
		''' decides only the order of the AddJoinCondition calls.
		''' </summary>
		Public ReadOnly Property NumNf_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				' ContainsKey runs before the indexer in every property, so the indexer is only
				' ever asked for a key the clause has just reported present.
				If Not Me._clause.JoinConditions.ContainsKey("NumNf_nfts") Then
					' The Parameters entry is reached through the class name, so the value passed
					' does not depend on which entity or wrapper is doing the read.
					where = New JoinCondition("NumNf_nfts", _NotaFiscalTotalServico.Parameters.NumNf_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					' Registration happens on the same read that builds the condition. A caller
					' that reads a property only to inspect it still leaves that condition in the
					' clause.
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("NumNf_nfts")
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTotServ_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("ValTotServ_nfts") Then
					' The last argument is the literal NotaFiscalTotalServico, without the leading
					' underscore of this class's name. A copied line must keep that exact text.
					where = New JoinCondition("ValTotServ_nfts", _NotaFiscalTotalServico.Parameters.ValTotServ_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("ValTotServ_nfts")
				End If
				Return where
			End Get
		End Property

		''' <summary>
		''' ISSNota_nfts sits ahead of the ISS columns but is not one of the six per-tax properties
		''' that repeat for IRRF, PIS and COFINS below.
		''' </summary>
		Public ReadOnly Property ISSNota_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("ISSNota_nfts") Then
					where = New JoinCondition("ISSNota_nfts", _NotaFiscalTotalServico.Parameters.ISSNota_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("ISSNota_nfts")
				End If
				Return where
			End Get
		End Property

		''' <summary>
		''' First of the six-property run PorcBaseCalculo, ValBaseCalculo, Porc, OrigemBaseCalc,
		''' Val, DeduzirNf. The IRRF, PIS and COFINS groups repeat it in the same order, with the
		''' tax name swapped into every key and Parameters member.
		''' </summary>
		Public ReadOnly Property PorcBaseCalculoISS_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("PorcBaseCalculoISS_nfts") Then
					where = New JoinCondition("PorcBaseCalculoISS_nfts", _NotaFiscalTotalServico.Parameters.PorcBaseCalculoISS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("PorcBaseCalculoISS_nfts")
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoISS_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("ValBaseCalculoISS_nfts") Then
					where = New JoinCondition("ValBaseCalculoISS_nfts", _NotaFiscalTotalServico.Parameters.ValBaseCalculoISS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("ValBaseCalculoISS_nfts")
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcISS_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("PorcISS_nfts") Then
					where = New JoinCondition("PorcISS_nfts", _NotaFiscalTotalServico.Parameters.PorcISS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("PorcISS_nfts")
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property OrigemBaseCalcISS_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("OrigemBaseCalcISS_nfts") Then
					where = New JoinCondition("OrigemBaseCalcISS_nfts", _NotaFiscalTotalServico.Parameters.OrigemBaseCalcISS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("OrigemBaseCalcISS_nfts")
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValISS_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("ValISS_nfts") Then
					where = New JoinCondition("ValISS_nfts", _NotaFiscalTotalServico.Parameters.ValISS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("ValISS_nfts")
				End If
				Return where
			End Get
		End Property

		''' <summary>
		''' Closes the ISS group. DeduzirNf is the one column of the six that the CSSL group further
		''' down has no property for.
		''' </summary>
		Public ReadOnly Property DeduzirNfISS_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("DeduzirNfISS_nfts") Then
					where = New JoinCondition("DeduzirNfISS_nfts", _NotaFiscalTotalServico.Parameters.DeduzirNfISS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("DeduzirNfISS_nfts")
				End If
				Return where
			End Get
		End Property

		''' <summary>
		''' Start of the IRRF group. In each property of this run, the ContainsKey string, the
		''' constructor's column name, the Parameters member and the indexer string all carry the
		''' IRRF suffix.
		''' </summary>
		Public ReadOnly Property PorcBaseCalculoIRRF_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("PorcBaseCalculoIRRF_nfts") Then
					where = New JoinCondition("PorcBaseCalculoIRRF_nfts", _NotaFiscalTotalServico.Parameters.PorcBaseCalculoIRRF_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("PorcBaseCalculoIRRF_nfts")
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoIRRF_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("ValBaseCalculoIRRF_nfts") Then
					where = New JoinCondition("ValBaseCalculoIRRF_nfts", _NotaFiscalTotalServico.Parameters.ValBaseCalculoIRRF_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("ValBaseCalculoIRRF_nfts")
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcIRRF_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("PorcIRRF_nfts") Then
					where = New JoinCondition("PorcIRRF_nfts", _NotaFiscalTotalServico.Parameters.PorcIRRF_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("PorcIRRF_nfts")
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property OrigemBaseCalcIRRF_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("OrigemBaseCalcIRRF_nfts") Then
					where = New JoinCondition("OrigemBaseCalcIRRF_nfts", _NotaFiscalTotalServico.Parameters.OrigemBaseCalcIRRF_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("OrigemBaseCalcIRRF_nfts")
				End If
				Return where
			End Get
		End Property

		''' <summary>
		''' Reading all six IRRF properties once on a fresh clause adds six conditions. Reading them
		''' all a second time adds none, because ContainsKey then finds each key.
		''' </summary>
		Public ReadOnly Property ValIRRF_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("ValIRRF_nfts") Then
					where = New JoinCondition("ValIRRF_nfts", _NotaFiscalTotalServico.Parameters.ValIRRF_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("ValIRRF_nfts")
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DeduzirNfIRRF_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("DeduzirNfIRRF_nfts") Then
					where = New JoinCondition("DeduzirNfIRRF_nfts", _NotaFiscalTotalServico.Parameters.DeduzirNfIRRF_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("DeduzirNfIRRF_nfts")
				End If
				Return where
			End Get
		End Property

		''' <summary>
		''' PIS group, with the same six columns as ISS and IRRF. A new column for this tax goes
		''' into this run, with PIS in its key, its Parameters member and its indexer string.
		''' </summary>
		Public ReadOnly Property PorcBaseCalculoPIS_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("PorcBaseCalculoPIS_nfts") Then
					where = New JoinCondition("PorcBaseCalculoPIS_nfts", _NotaFiscalTotalServico.Parameters.PorcBaseCalculoPIS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("PorcBaseCalculoPIS_nfts")
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoPIS_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("ValBaseCalculoPIS_nfts") Then
					where = New JoinCondition("ValBaseCalculoPIS_nfts", _NotaFiscalTotalServico.Parameters.ValBaseCalculoPIS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("ValBaseCalculoPIS_nfts")
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcPIS_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("PorcPIS_nfts") Then
					where = New JoinCondition("PorcPIS_nfts", _NotaFiscalTotalServico.Parameters.PorcPIS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("PorcPIS_nfts")
				End If
				Return where
			End Get
		End Property

		''' <summary>
		''' OrigemBaseCalc properties register their condition through the same Operand.Equal path
		''' as the numeric ones. Nothing here varies the operand by column.
		''' </summary>
		Public ReadOnly Property OrigemBaseCalcPIS_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("OrigemBaseCalcPIS_nfts") Then
					where = New JoinCondition("OrigemBaseCalcPIS_nfts", _NotaFiscalTotalServico.Parameters.OrigemBaseCalcPIS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("OrigemBaseCalcPIS_nfts")
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValPIS_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("ValPIS_nfts") Then
					where = New JoinCondition("ValPIS_nfts", _NotaFiscalTotalServico.Parameters.ValPIS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("ValPIS_nfts")
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DeduzirNfPIS_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("DeduzirNfPIS_nfts") Then
					where = New JoinCondition("DeduzirNfPIS_nfts", _NotaFiscalTotalServico.Parameters.DeduzirNfPIS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("DeduzirNfPIS_nfts")
				End If
				Return where
			End Get
		End Property

		''' <summary>
		''' The COFINS keys differ from the PIS ones only in the tax suffix. If a copied line left
		''' PIS in one of the three strings, this property would find or register the PIS condition
		''' instead of its own.
		''' </summary>
		Public ReadOnly Property PorcBaseCalculoCOFINS_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("PorcBaseCalculoCOFINS_nfts") Then
					where = New JoinCondition("PorcBaseCalculoCOFINS_nfts", _NotaFiscalTotalServico.Parameters.PorcBaseCalculoCOFINS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("PorcBaseCalculoCOFINS_nfts")
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoCOFINS_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("ValBaseCalculoCOFINS_nfts") Then
					where = New JoinCondition("ValBaseCalculoCOFINS_nfts", _NotaFiscalTotalServico.Parameters.ValBaseCalculoCOFINS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("ValBaseCalculoCOFINS_nfts")
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcCOFINS_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("PorcCOFINS_nfts") Then
					where = New JoinCondition("PorcCOFINS_nfts", _NotaFiscalTotalServico.Parameters.PorcCOFINS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("PorcCOFINS_nfts")
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property OrigemBaseCalcCOFINS_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("OrigemBaseCalcCOFINS_nfts") Then
					where = New JoinCondition("OrigemBaseCalcCOFINS_nfts", _NotaFiscalTotalServico.Parameters.OrigemBaseCalcCOFINS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("OrigemBaseCalcCOFINS_nfts")
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCOFINS_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("ValCOFINS_nfts") Then
					where = New JoinCondition("ValCOFINS_nfts", _NotaFiscalTotalServico.Parameters.ValCOFINS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("ValCOFINS_nfts")
				End If
				Return where
			End Get
		End Property

		''' <summary>
		''' Last DeduzirNf property in the class. After it, the CSSL group runs through Val with no
		''' DeduzirNf entry.
		''' </summary>
		Public ReadOnly Property DeduzirNfCOFINS_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("DeduzirNfCOFINS_nfts") Then
					where = New JoinCondition("DeduzirNfCOFINS_nfts", _NotaFiscalTotalServico.Parameters.DeduzirNfCOFINS_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("DeduzirNfCOFINS_nfts")
				End If
				Return where
			End Get
		End Property

		''' <summary>
		''' The CSSL keys and Parameters members are spelled CSSL. ContainsKey, the constructor, the
		''' indexer and Parameters must all use that same spelling here, or the lookup misses the
		''' registered condition and a new one is added on every read.
		''' </summary>
		Public ReadOnly Property PorcBaseCalculoCSSL_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("PorcBaseCalculoCSSL_nfts") Then
					where = New JoinCondition("PorcBaseCalculoCSSL_nfts", _NotaFiscalTotalServico.Parameters.PorcBaseCalculoCSSL_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("PorcBaseCalculoCSSL_nfts")
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoCSSL_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("ValBaseCalculoCSSL_nfts") Then
					where = New JoinCondition("ValBaseCalculoCSSL_nfts", _NotaFiscalTotalServico.Parameters.ValBaseCalculoCSSL_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("ValBaseCalculoCSSL_nfts")
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcCSSL_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("PorcCSSL_nfts") Then
					where = New JoinCondition("PorcCSSL_nfts", _NotaFiscalTotalServico.Parameters.PorcCSSL_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("PorcCSSL_nfts")
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property OrigemBaseCalcCSSL_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("OrigemBaseCalcCSSL_nfts") Then
					where = New JoinCondition("OrigemBaseCalcCSSL_nfts", _NotaFiscalTotalServico.Parameters.OrigemBaseCalcCSSL_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("OrigemBaseCalcCSSL_nfts")
				End If
				Return where
			End Get
		End Property

		''' <summary>
		''' Last property of the wrapper. A property added after it repeats the same get-or-create
		''' body with its own column name in the key check, the constructor, the Parameters member
		''' and the indexer.
		''' </summary>
		Public ReadOnly Property ValCSSL_nfts() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Not Me._clause.JoinConditions.ContainsKey("ValCSSL_nfts") Then
					where = New JoinCondition("ValCSSL_nfts", _NotaFiscalTotalServico.Parameters.ValCSSL_nfts, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalServico")
					Me._clause.AddJoinCondition(where)
				Else
					where = Me._clause.JoinConditions("ValCSSL_nfts")
				End If
				Return where
			End Get
		End Property


		''' <summary>
		''' Assigned only in the constructor and never reassigned here, so a wrapper stays bound
		''' to one clause for its whole life.
		''' </summary>
		Private _clause as JoinParameter
	End Class
	#End Region	

End Class 
#End Region	

End Class
