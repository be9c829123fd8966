' Supplies join conditions for each column of the PendenciaFinanceiraHCMRateio table, along with a
' proxy that looks up join clauses by alias. Each TearOffJoinParameter property looks up its
' column name in the JoinConditions of the shared _clause. On a miss, it builds a JoinCondition
' with the Equal operand, tied to the Parameters member of the same name, and registers it, so
' later reads return that same object. JoinsProxy turns a joined alias into a new JoinClause built
' from the base list's entry, or into Nothing when the alias is absent. _clause must be set before
' any getter runs.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _PendenciaFinanceiraHCMRateio
  Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " JoinClause Class "
  ''' <summary>
  ''' Defines a Join Clause for the 'PendenciaFinanceiraHCMRateio' table.
  ''' </summary>
  Partial Public Class JoinClause

#Region " JoinParameter TearOff's class "

    Partial Public Class TearOffJoinParameter

      ''' <summary>
      ''' Builds this column's condition on the first read and caches it in the shared clause. For
      ''' example, the first read adds one entry to JoinConditions; a second read finds the key and
      ''' returns that same object, so the count stays at one.
      ''' </summary>
      Public ReadOnly Property CodRat_pfhr() As JoinCondition
        Get
          ' The lookup key is the same literal passed below as the condition's name. Changing one
          ' without the other makes this check look for a different entry than the one the getter
          ' creates.
          If Me._clause.JoinConditions.ContainsKey("CodRat_pfhr") Then
            ' Returning the stored instance keeps any settings a caller has already made on it.
            Return Me._clause.JoinConditions("CodRat_pfhr")
          Else
            ' The arguments are the column name, the matching Parameters member, an empty string,
            ' the Equal operand, False, Nothing and the table name. Only the name and the
            ' Parameters member differ between the properties of this class.
            Dim e As JoinCondition = New JoinCondition("CodRat_pfhr", _
                       Parameters.CodRat_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            ' Registering before returning is what lets the next read take the ContainsKey branch;
            ' without it, each read would hand back a fresh condition the clause never holds.
            Me._clause.AddJoinCondition(e)
            ' The caller gets the very instance now held by the clause, so its changes are visible
            ' through later reads.
            Return e
          End If
        End Get
      End Property

      ''' <summary>
      ''' This getter has a side effect: the first access alone adds a CodCcu_pfhr condition to the
      ''' clause, even if the caller never uses the result.
      ''' </summary>
      Public ReadOnly Property CodCcu_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("CodCcu_pfhr") Then
            Return Me._clause.JoinConditions("CodCcu_pfhr")
          Else
            ' The parameter comes from Parameters under the same column name. A column added to
            ' the table needs a matching Parameters member before a new property like this one
            ' will compile.
            Dim e As JoinCondition = New JoinCondition("CodCcu_pfhr", _
                       Parameters.CodCcu_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      ''' <summary>
      ''' Like its siblings, CodPrj_pfhr has no setter, so through this class the cached condition
      ''' can only be reached, never replaced.
      ''' </summary>
      Public ReadOnly Property CodPrj_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("CodPrj_pfhr") Then
            Return Me._clause.JoinConditions("CodPrj_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("CodPrj_pfhr", _
                       Parameters.CodPrj_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            ' Once this has run, reading CodPrj_pfhr and then CodFas_pfhr leaves two entries in
            ' the clause, one for each distinct key.
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property CodFas_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("CodFas_pfhr") Then
            Return Me._clause.JoinConditions("CodFas_pfhr")
          Else
            ' Here the key and the name both read "CodFas_pfhr". When this block is copied for a
            ' new column, the literal must change in the check, the fetch and the constructor
            ' together.
            Dim e As JoinCondition = New JoinCondition("CodFas_pfhr", _
                       Parameters.CodFas_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      ''' <summary>
      ''' Which columns end up in the clause depends on which of these properties a caller reads,
      ''' not on how many exist; columns that are never read add nothing.
      ''' </summary>
      Public ReadOnly Property CodRed_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("CodRed_pfhr") Then
            Return Me._clause.JoinConditions("CodRed_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("CodRed_pfhr", _
                       Parameters.CodRed_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property CtaFin_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("CtaFin_pfhr") Then
            Return Me._clause.JoinConditions("CtaFin_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("CtaFin_pfhr", _
                       Parameters.CtaFin_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property TipTis_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("TipTis_pfhr") Then
            Return Me._clause.JoinConditions("TipTis_pfhr")
          Else
            ' The Equal operand is fixed for TipTis_pfhr as for every column; the getter never
            ' picks another operand from the column or its value.
            Dim e As JoinCondition = New JoinCondition("TipTis_pfhr", _
                       Parameters.TipTis_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property CodCif_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("CodCif_pfhr") Then
            Return Me._clause.JoinConditions("CodCif_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("CodCif_pfhr", _
                       Parameters.CodCif_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property CodTrs_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("CodTrs_pfhr") Then
            Return Me._clause.JoinConditions("CodTrs_pfhr")
          Else
            ' The table name passed last is the same literal in every condition built by this
            ' class.
            Dim e As JoinCondition = New JoinCondition("CodTrs_pfhr", _
                       Parameters.CodTrs_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property SerNfi_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("SerNfi_pfhr") Then
            Return Me._clause.JoinConditions("SerNfi_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("SerNfi_pfhr", _
                       Parameters.SerNfi_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property VncTit_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("VncTit_pfhr") Then
            Return Me._clause.JoinConditions("VncTit_pfhr")
          Else
            ' VncTit_pfhr also gets Equal. The getter offers no way to choose a different
            ' comparison; whatever the caller needs must be done on the returned condition.
            Dim e As JoinCondition = New JoinCondition("VncTit_pfhr", _
                       Parameters.VncTit_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property TipCol_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("TipCol_pfhr") Then
            Return Me._clause.JoinConditions("TipCol_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("TipCol_pfhr", _
                       Parameters.TipCol_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      ''' <summary>
      ''' Worked case: reading NumCad_pfhr three times creates one JoinCondition and calls
      ''' AddJoinCondition once, because reads two and three take the ContainsKey branch.
      ''' </summary>
      Public ReadOnly Property NumCad_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("NumCad_pfhr") Then
            Return Me._clause.JoinConditions("NumCad_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("NumCad_pfhr", _
                       Parameters.NumCad_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property CodCal_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("CodCal_pfhr") Then
            Return Me._clause.JoinConditions("CodCal_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("CodCal_pfhr", _
                       Parameters.CodCal_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property IniPer_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("IniPer_pfhr") Then
            Return Me._clause.JoinConditions("IniPer_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("IniPer_pfhr", _
                       Parameters.IniPer_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property IniFer_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("IniFer_pfhr") Then
            Return Me._clause.JoinConditions("IniFer_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("IniFer_pfhr", _
                       Parameters.IniFer_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property DatDem_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("DatDem_pfhr") Then
            Return Me._clause.JoinConditions("DatDem_pfhr")
          Else
            ' The empty string, False and Nothing are the same for every column, so any difference
            ' between columns comes only from the name and Parameters.DatDem_pfhr.
            Dim e As JoinCondition = New JoinCondition("DatDem_pfhr", _
                       Parameters.DatDem_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property CodDep_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("CodDep_pfhr") Then
            Return Me._clause.JoinConditions("CodDep_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("CodDep_pfhr", _
                       Parameters.CodDep_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property CodSin_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("CodSin_pfhr") Then
            Return Me._clause.JoinConditions("CodSin_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("CodSin_pfhr", _
                       Parameters.CodSin_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      ''' <summary>
      ''' RatGps_pfhr is read-only and lazy like the rest. Reading it inside a loop costs a key
      ''' lookup after the first pass, not a new condition each time.
      ''' </summary>
      Public ReadOnly Property RatGps_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("RatGps_pfhr") Then
            Return Me._clause.JoinConditions("RatGps_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("RatGps_pfhr", _
                       Parameters.RatGps_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property StsOpr_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("StsOpr_pfhr") Then
            Return Me._clause.JoinConditions("StsOpr_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("StsOpr_pfhr", _
                       Parameters.StsOpr_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property TipAgr_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("TipAgr_pfhr") Then
            Return Me._clause.JoinConditions("TipAgr_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("TipAgr_pfhr", _
                       Parameters.TipAgr_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property CodNtg_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("CodNtg_pfhr") Then
            Return Me._clause.JoinConditions("CodNtg_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("CodNtg_pfhr", _
                       Parameters.CodNtg_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      ''' <summary>
      ''' ValRat_pfhr is keyed and created exactly like every other column here; the getter makes no
      ''' choice that depends on the column.
      ''' </summary>
      Public ReadOnly Property ValRat_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("ValRat_pfhr") Then
            Return Me._clause.JoinConditions("ValRat_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("ValRat_pfhr", _
                       Parameters.ValRat_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property NumTit_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("NumTit_pfhr") Then
            Return Me._clause.JoinConditions("NumTit_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("NumTit_pfhr", _
                       Parameters.NumTit_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      ''' <summary>
      ''' Two different properties never share a key, so reading OriGps_pfhr can never return a
      ''' condition created by another column's getter.
      ''' </summary>
      Public ReadOnly Property OriGps_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("OriGps_pfhr") Then
            Return Me._clause.JoinConditions("OriGps_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("OriGps_pfhr", _
                       Parameters.OriGps_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property CodOem_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("CodOem_pfhr") Then
            Return Me._clause.JoinConditions("CodOem_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("CodOem_pfhr", _
                       Parameters.CodOem_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property DatEnt_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("DatEnt_pfhr") Then
            Return Me._clause.JoinConditions("DatEnt_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("DatEnt_pfhr", _
                       Parameters.DatEnt_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property DatEmi_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("DatEmi_pfhr") Then
            Return Me._clause.JoinConditions("DatEmi_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("DatEmi_pfhr", _
                       Parameters.DatEmi_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      ''' <summary>
      ''' ModPag_pfhr returns the clause's own object rather than a copy, so two callers that read
      ''' it share and modify the same condition.
      ''' </summary>
      Public ReadOnly Property ModPag_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("ModPag_pfhr") Then
            Return Me._clause.JoinConditions("ModPag_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("ModPag_pfhr", _
                       Parameters.ModPag_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property FilSap_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("FilSap_pfhr") Then
            Return Me._clause.JoinConditions("FilSap_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("FilSap_pfhr", _
                       Parameters.FilSap_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property TipCif_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("TipCif_pfhr") Then
            Return Me._clause.JoinConditions("TipCif_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("TipCif_pfhr", _
                       Parameters.TipCif_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property CodUsu_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("CodUsu_pfhr") Then
            Return Me._clause.JoinConditions("CodUsu_pfhr")
          Else
            ' The condition for CodUsu_pfhr is bound to Parameters.CodUsu_pfhr, never to another
            ' column's parameter. Pairing a name with the wrong member here would compare the
            ' wrong parameter without any error.
            Dim e As JoinCondition = New JoinCondition("CodUsu_pfhr", _
                       Parameters.CodUsu_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property UsrCad_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("UsrCad_pfhr") Then
            Return Me._clause.JoinConditions("UsrCad_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("UsrCad_pfhr", _
                       Parameters.UsrCad_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property DtCad_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("DtCad_pfhr") Then
            Return Me._clause.JoinConditions("DtCad_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("DtCad_pfhr", _
                       Parameters.DtCad_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property Status_pfhr() As JoinCondition
        Get
          ' The check matches the key string exactly as written. A condition registered under a
          ' differently spelled key is not found here, and a second one gets created.
          If Me._clause.JoinConditions.ContainsKey("Status_pfhr") Then
            Return Me._clause.JoinConditions("Status_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("Status_pfhr", _
                       Parameters.Status_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      ''' <summary>
      ''' LogErros_pfhr follows the same create-once rule, and nothing in this class removes an
      ''' entry once it has been added.
      ''' </summary>
      Public ReadOnly Property LogErros_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("LogErros_pfhr") Then
            Return Me._clause.JoinConditions("LogErros_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("LogErros_pfhr", _
                       Parameters.LogErros_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      Public ReadOnly Property Anexos_pfhr() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("Anexos_pfhr") Then
            Return Me._clause.JoinConditions("Anexos_pfhr")
          Else
            Dim e As JoinCondition = New JoinCondition("Anexos_pfhr", _
                       Parameters.Anexos_pfhr, "", _
                       WhereParameter.Operand.Equal, False, Nothing, "PendenciaFinanceiraHCMRateio")
            ' On a clause that holds none of these keys yet, reading all 38 properties once each
            ' adds 38 conditions, one per property of this class.
            Me._clause.AddJoinCondition(e)
            Return e
          End If
        End Get
      End Property

      ''' <summary>
      ''' All getters of this instance read and add to the JoinConditions of this single
      ''' JoinParameter, so their conditions accumulate in one clause. If it is Nothing when a
      ''' getter runs, the ContainsKey call throws NullReferenceException.
      ''' </summary>
      Private _clause as JoinParameter
    End Class

#End Region

  End Class

#End Region

#Region " JoinsProxy Class "
  ''' <summary>
  ''' JoinsProxy class.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)>
  Public class JoinsProxy 
    Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

    ''' <summary>
    ''' Does nothing beyond the implicit call to the ListJoinsParameter parameterless constructor,
    ''' so a new proxy starts with whatever entries the base class gives it.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' As the default property, this lets callers write proxy("alias") to get a JoinClause for that
    ''' joined alias.
    ''' </summary>
    Default Public ReadOnly Property Item( ByVal JoinedAlias as String ) as JoinClause
      Get
        ' Checking Contains first gives Nothing for an unknown alias instead of relying on how the
        ' base indexer treats a missing key.
        If Me.Contains( JoinedAlias ) then
          ' A new JoinClause is built on every call, so two reads of the same alias give different
          ' objects over the same base entry; don't compare them by reference.
          Return New JoinClause( MyBase.Item(JoinedAlias) )
        Else
          ' Callers must test for Nothing. For example, proxy("X") with no entry "X" returns
          ' Nothing, and using a member of the result throws NullReferenceException.
          Return Nothing
        End If
      End Get
    End Property

  End Class	

#End Region

End Class
