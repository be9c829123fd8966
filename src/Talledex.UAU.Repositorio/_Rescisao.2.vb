' Exposes the columns of one _Rescisao record as typed properties over the SqlClientEntity base.
' Each getter and setter passes a fields member and a string equal to its property's own name to
' GetField. It then hands the result to the base Get or Set method that matches the property type,
' such as GetDouble or SetByte. This class stores and caches nothing itself, so each read and
' write goes through the base on every call. Each setter writes only its own column, and no
' property is derived from another, so totals, date order and related pairs are left to the
' callers. The class is MustInherit and each property is Overridable, so it is used through a
' subclass that may replace any accessor.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Rescisao
  Inherits SqlClientEntity

#Region " Properties "

  ''' <summary>
  ''' Byte holds only 0 through 255. With VB's default overflow checking, assigning a larger
  ''' Integer raises OverflowException at the conversion rather than truncating.
  ''' </summary>
  Public Overridable Property QtdeMesesFerias_Res() As Byte
    Get
      ' The getter and the setter each resolve the column on their own, so both must name the same
      ' fields member and string. Editing only one of them would make the property read one column
      ' and write another.
      Return Me.GetByte(Me.GetField(fields.QtdeMesesFerias_Res, "QtdeMesesFerias_Res"))
    End Get
    Set(ByVal Value As Byte)
      Me.SetByte(Me.GetField(fields.QtdeMesesFerias_Res, "QtdeMesesFerias_Res"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Amounts here are Double, a binary floating-point type. For example, 0.1 + 0.2 gives
  ''' 0.30000000000000004, so a sum of these values needs rounding before it is compared with a
  ''' decimal total.
  ''' </summary>
  Public Overridable Property ValorBaseFerias_Res() As Double
    Get
      ' Equality on a Double compares exact bits, so a check such as ValorBaseFerias_Res = 100.3
      ' can fail after arithmetic. Comparing Math.Round(value, 2) against a rounded target avoids
      ' that.
      Return Me.GetDouble(Me.GetField(fields.ValorBaseFerias_Res, "ValorBaseFerias_Res"))
    End Get
    Set(ByVal Value As Double)
      Me.SetDouble(Me.GetField(fields.ValorBaseFerias_Res, "ValorBaseFerias_Res"), Value)
    End Set
  End Property

  ''' <summary>
  ''' ValorBaseDecTerc_Res, ValorMediasDecTerc_Res and the FGTS DecTerc columns are stored
  ''' independently. Setting the base here does not recalculate any of them.
  ''' </summary>
  Public Overridable Property ValorBaseDecTerc_Res() As Double
    Get
      Return Me.GetDouble(Me.GetField(fields.ValorBaseDecTerc_Res, "ValorBaseDecTerc_Res"))
    End Get
    Set(ByVal Value As Double)
      Me.SetDouble(Me.GetField(fields.ValorBaseDecTerc_Res, "ValorBaseDecTerc_Res"), Value)
    End Set
  End Property

  ''' <summary>
  ''' ValorFGTSDecTerc_Res and ValorTribFGTSDecTerc_Res are separate columns with no shared setter,
  ''' so updating one leaves the other at whatever it held before.
  ''' </summary>
  Public Overridable Property ValorFGTSDecTerc_Res() As Double
    Get
      Return Me.GetDouble(Me.GetField(fields.ValorFGTSDecTerc_Res, "ValorFGTSDecTerc_Res"))
    End Get
    Set(ByVal Value As Double)
      Me.SetDouble(Me.GetField(fields.ValorFGTSDecTerc_Res, "ValorFGTSDecTerc_Res"), Value)
    End Set
  End Property

  ''' <summary>
  ''' A Boolean cannot hold Nothing either; assigning Nothing stores False. At the property type,
  ''' an explicit False and an assigned Nothing look the same.
  ''' </summary>
  Public Overridable Property Complementar_Res() As Boolean
    Get
      Return Me.GetBoolean(Me.GetField(fields.Complementar_Res, "Complementar_Res"))
    End Get
    Set(ByVal Value As Boolean)
      Me.SetBoolean(Me.GetField(fields.Complementar_Res, "Complementar_Res"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Integer holds -2147483648 through 2147483647. An assignment from a Long beyond that range
  ''' overflows.
  ''' </summary>
  Public Overridable Property NumProc_Res() As Integer
    Get
      ' NumProc_Res, EmpresaProc_Res and ObraProc_Res use Integer, Short and String, so moving a
      ' value between them needs a conversion. For example, 40000 fits NumProc_Res but overflows
      ' if assigned to EmpresaProc_Res.
      Return Me.GetInteger(Me.GetField(fields.NumProc_Res, "NumProc_Res"))
    End Get
    Set(ByVal Value As Integer)
      Me.SetInteger(Me.GetField(fields.NumProc_Res, "NumProc_Res"), Value)
    End Set
  End Property

  Public Overridable Property ValorIndenizacaoAviso_Res() As Double
    Get
      ' This amount is set on its own. Changing QtdeAvisoPrevioInd_Res or the notice dates does
      ' not update it.
      Return Me.GetDouble(Me.GetField(fields.ValorIndenizacaoAviso_Res, "ValorIndenizacaoAviso_Res"))
    End Get
    Set(ByVal Value As Double)
      Me.SetDouble(Me.GetField(fields.ValorIndenizacaoAviso_Res, "ValorIndenizacaoAviso_Res"), Value)
    End Set
  End Property

  ''' <summary>
  ''' String is the only reference type among these properties, so these are the only ones whose
  ''' type can carry Nothing as distinct from an empty value.
  ''' </summary>
  Public Overridable Property TipoRes_Res() As String
    Get
      ' TipoRes_Res is a String while TipoResContrato_Res is a Byte, so comparing them needs a
      ' conversion, as in CByte("3") = 3. A string holding letters makes that conversion raise
      ' InvalidCastException.
      Return Me.GetString(Me.GetField(fields.TipoRes_Res, "TipoRes_Res"))
    End Get
    Set(ByVal Value As String)
      Me.SetString(Me.GetField(fields.TipoRes_Res, "TipoRes_Res"), Value)
    End Set
  End Property

  Public Overridable Property UsrCad_Res() As String
    Get
      ' UsrCad_Res and DataCad_Res are written by separate setters, so recording both the user and
      ' the date takes two assignments.
      Return Me.GetString(Me.GetField(fields.UsrCad_Res, "UsrCad_Res"))
    End Get
    Set(ByVal Value As String)
      Me.SetString(Me.GetField(fields.UsrCad_Res, "UsrCad_Res"), Value)
    End Set
  End Property

  ''' <summary>
  ''' DateTime is a value type, so this and the other date properties cannot hold Nothing.
  ''' Assigning Nothing to one in VB stores DateTime.MinValue rather than an empty value.
  ''' </summary>
  Public Overridable Property DataCad_Res() As DateTime
    Get
      ' In VB, the test DataCad_Res = Nothing compares against DateTime.MinValue. That test is
      ' True both for an assigned Nothing and for an explicit MinValue.
      Return Me.GetDateTime(Me.GetField(fields.DataCad_Res, "DataCad_Res"))
    End Get
    Set(ByVal Value As DateTime)
      Me.SetDateTime(Me.GetField(fields.DataCad_Res, "DataCad_Res"), Value)
    End Set
  End Property

  Public Overridable Property PorcAliqInss_Res() As Double
    Get
      ' The setter accepts any Double, including negatives and values above 100, because the class
      ' fixes no scale for this rate.
      Return Me.GetDouble(Me.GetField(fields.PorcAliqInss_Res, "PorcAliqInss_Res"))
    End Get
    Set(ByVal Value As Double)
      Me.SetDouble(Me.GetField(fields.PorcAliqInss_Res, "PorcAliqInss_Res"), Value)
    End Set
  End Property

  Public Overridable Property ValorTribFGTSDecTerc_Res() As Double
    Get
      Return Me.GetDouble(Me.GetField(fields.ValorTribFGTSDecTerc_Res, "ValorTribFGTSDecTerc_Res"))
    End Get
    Set(ByVal Value As Double)
      Me.SetDouble(Me.GetField(fields.ValorTribFGTSDecTerc_Res, "ValorTribFGTSDecTerc_Res"), Value)
    End Set
  End Property

  Public Overridable Property PagarFGTSSefip_Res() As Boolean
    Get
      ' PagarFGTSSefip_Res and DataSefip_Res are independent, so setting the flag stores no date.
      Return Me.GetBoolean(Me.GetField(fields.PagarFGTSSefip_Res, "PagarFGTSSefip_Res"))
    End Get
    Set(ByVal Value As Boolean)
      Me.SetBoolean(Me.GetField(fields.PagarFGTSSefip_Res, "PagarFGTSSefip_Res"), Value)
    End Set
  End Property

  Public Overridable Property ValorSalFamilia_Res() As Double
    Get
      Return Me.GetDouble(Me.GetField(fields.ValorSalFamilia_Res, "ValorSalFamilia_Res"))
    End Get
    Set(ByVal Value As Double)
      Me.SetDouble(Me.GetField(fields.ValorSalFamilia_Res, "ValorSalFamilia_Res"), Value)
    End Set
  End Property

  Public Overridable Property TipoResContrato_Res() As Byte
    Get
      ' Like the other Byte codes, TipoResContrato_Res accepts only 0 to 255. CByte(256), used to
      ' produce a value for it, raises OverflowException before the setter runs.
      Return Me.GetByte(Me.GetField(fields.TipoResContrato_Res, "TipoResContrato_Res"))
    End Get
    Set(ByVal Value As Byte)
      Me.SetByte(Me.GetField(fields.TipoResContrato_Res, "TipoResContrato_Res"), Value)
    End Set
  End Property

  Public Overridable Property UsrGerGrrf_Res() As String
    Get
      ' UsrGerGrrf_Res and DataGerGrrf_Res form a pair of separate columns like the approval pair,
      ' and each is written only by its own setter.
      Return Me.GetString(Me.GetField(fields.UsrGerGrrf_Res, "UsrGerGrrf_Res"))
    End Get
    Set(ByVal Value As String)
      Me.SetString(Me.GetField(fields.UsrGerGrrf_Res, "UsrGerGrrf_Res"), Value)
    End Set
  End Property

  Public Overridable Property DataGerGrrf_Res() As DateTime
    Get
      Return Me.GetDateTime(Me.GetField(fields.DataGerGrrf_Res, "DataGerGrrf_Res"))
    End Get
    Set(ByVal Value As DateTime)
      Me.SetDateTime(Me.GetField(fields.DataGerGrrf_Res, "DataGerGrrf_Res"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Short holds only -32768 through 32767, a narrower range than the Integer used by NumProc_Res
  ''' and NumFunc_Res. A value from a wider source must fit or it overflows on assignment.
  ''' </summary>
  Public Overridable Property EmpresaProc_Res() As Short
    Get
      Return Me.GetShort(Me.GetField(fields.EmpresaProc_Res, "EmpresaProc_Res"))
    End Get
    Set(ByVal Value As Short)
      Me.SetShort(Me.GetField(fields.EmpresaProc_Res, "EmpresaProc_Res"), Value)
    End Set
  End Property

  Public Overridable Property ObraProc_Res() As String
    Get
      ' ObraProc_Res is text, so a code such as "007" keeps its leading zeros, which an Integer
      ' column like NumProc_Res would drop.
      Return Me.GetString(Me.GetField(fields.ObraProc_Res, "ObraProc_Res"))
    End Get
    Set(ByVal Value As String)
      Me.SetString(Me.GetField(fields.ObraProc_Res, "ObraProc_Res"), Value)
    End Set
  End Property

  Public Overridable Property DataInicAviso_Res() As DateTime
    Get
      ' Nothing here checks DataInicAviso_Res against DataFimAviso_Res, so an end date before the
      ' start date is stored as given.
      Return Me.GetDateTime(Me.GetField(fields.DataInicAviso_Res, "DataInicAviso_Res"))
    End Get
    Set(ByVal Value As DateTime)
      Me.SetDateTime(Me.GetField(fields.DataInicAviso_Res, "DataInicAviso_Res"), Value)
    End Set
  End Property

  Public Overridable Property ValorRemuneracao_Res() As Double
    Get
      Return Me.GetDouble(Me.GetField(fields.ValorRemuneracao_Res, "ValorRemuneracao_Res"))
    End Get
    Set(ByVal Value As Double)
      Me.SetDouble(Me.GetField(fields.ValorRemuneracao_Res, "ValorRemuneracao_Res"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Unlike the Byte counts, this quantity is a Double, so fractional values such as 0.5 are
  ''' accepted.
  ''' </summary>
  Public Overridable Property QtdeRemuneracao_Res() As Double
    Get
      ' No product is formed here. With QtdeRemuneracao_Res at 0.5 and ValorRemuneracao_Res at
      ' 2000, a total of 1000 exists only if a caller computes it.
      Return Me.GetDouble(Me.GetField(fields.QtdeRemuneracao_Res, "QtdeRemuneracao_Res"))
    End Get
    Set(ByVal Value As Double)
      Me.SetDouble(Me.GetField(fields.QtdeRemuneracao_Res, "QtdeRemuneracao_Res"), Value)
    End Set
  End Property

  Public Overridable Property DataPgto_Res() As DateTime
    Get
      ' DataPgto_Res and DataPrevistaPgto_Res are separate dates, and no ordering rule is enforced
      ' between them.
      Return Me.GetDateTime(Me.GetField(fields.DataPgto_Res, "DataPgto_Res"))
    End Get
    Set(ByVal Value As DateTime)
      Me.SetDateTime(Me.GetField(fields.DataPgto_Res, "DataPgto_Res"), Value)
    End Set
  End Property

  Public Overridable Property TipoSaldoSalario_Res() As Byte
    Get
      Return Me.GetByte(Me.GetField(fields.TipoSaldoSalario_Res, "TipoSaldoSalario_Res"))
    End Get
    Set(ByVal Value As Byte)
      Me.SetByte(Me.GetField(fields.TipoSaldoSalario_Res, "TipoSaldoSalario_Res"), Value)
    End Set
  End Property

  Public Overridable Property TipoCalculoFalta_Res() As Byte
    Get
      ' TipoSaldoSalario_Res and TipoCalculoFalta_Res store raw Byte codes, and this class neither
      ' interprets nor validates them.
      Return Me.GetByte(Me.GetField(fields.TipoCalculoFalta_Res, "TipoCalculoFalta_Res"))
    End Get
    Set(ByVal Value As Byte)
      Me.SetByte(Me.GetField(fields.TipoCalculoFalta_Res, "TipoCalculoFalta_Res"), Value)
    End Set
  End Property

  Public Overridable Property ValorProvRemuneracao_Res() As Double
    Get
      Return Me.GetDouble(Me.GetField(fields.ValorProvRemuneracao_Res, "ValorProvRemuneracao_Res"))
    End Get
    Set(ByVal Value As Double)
      Me.SetDouble(Me.GetField(fields.ValorProvRemuneracao_Res, "ValorProvRemuneracao_Res"), Value)
    End Set
  End Property

  Public Overridable Property ValorDescRemuneracao_Res() As Double
    Get
      ' No net figure is kept. ValorProvRemuneracao_Res minus ValorDescRemuneracao_Res, for
      ' example 1500.10 - 200.05, must be computed and rounded by the caller, because the Double
      ' result may not be exactly 1300.05.
      Return Me.GetDouble(Me.GetField(fields.ValorDescRemuneracao_Res, "ValorDescRemuneracao_Res"))
    End Get
    Set(ByVal Value As Double)
      Me.SetDouble(Me.GetField(fields.ValorDescRemuneracao_Res, "ValorDescRemuneracao_Res"), Value)
    End Set
  End Property

  Public Overridable Property ValorMediasDecTerc_Res() As Double
    Get
      Return Me.GetDouble(Me.GetField(fields.ValorMediasDecTerc_Res, "ValorMediasDecTerc_Res"))
    End Get
    Set(ByVal Value As Double)
      Me.SetDouble(Me.GetField(fields.ValorMediasDecTerc_Res, "ValorMediasDecTerc_Res"), Value)
    End Set
  End Property

  Public Overridable Property DescValeTransEntregue_Res() As Boolean
    Get
      Return Me.GetBoolean(Me.GetField(fields.DescValeTransEntregue_Res, "DescValeTransEntregue_Res"))
    End Get
    Set(ByVal Value As Boolean)
      Me.SetBoolean(Me.GetField(fields.DescValeTransEntregue_Res, "DescValeTransEntregue_Res"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Both day counts are Double, so fractional days are accepted, unlike the Byte notice-period
  ''' counts.
  ''' </summary>
  Public Overridable Property QtdeDiasUteisTrab_Res() As Double
    Get
      Return Me.GetDouble(Me.GetField(fields.QtdeDiasUteisTrab_Res, "QtdeDiasUteisTrab_Res"))
    End Get
    Set(ByVal Value As Double)
      Me.SetDouble(Me.GetField(fields.QtdeDiasUteisTrab_Res, "QtdeDiasUteisTrab_Res"), Value)
    End Set
  End Property

  Public Overridable Property CAP_Res() As String
    Get
      Return Me.GetString(Me.GetField(fields.CAP_Res, "CAP_Res"))
    End Get
    Set(ByVal Value As String)
      Me.SetString(Me.GetField(fields.CAP_Res, "CAP_Res"), Value)
    End Set
  End Property

  Public Overridable Property DataSefip_Res() As DateTime
    Get
      Return Me.GetDateTime(Me.GetField(fields.DataSefip_Res, "DataSefip_Res"))
    End Get
    Set(ByVal Value As DateTime)
      Me.SetDateTime(Me.GetField(fields.DataSefip_Res, "DataSefip_Res"), Value)
    End Set
  End Property

  Public Overridable Property ValorFGTSExtrato_Res() As Double
    Get
      ' ValorFGTSExtrato_Res is stored apart from the other FGTS amounts, so any difference
      ' between them is not reconciled here.
      Return Me.GetDouble(Me.GetField(fields.ValorFGTSExtrato_Res, "ValorFGTSExtrato_Res"))
    End Get
    Set(ByVal Value As Double)
      Me.SetDouble(Me.GetField(fields.ValorFGTSExtrato_Res, "ValorFGTSExtrato_Res"), Value)
    End Set
  End Property

  Public Overridable Property ValorMediasFeriasVenc_Res() As Double
    Get
      Return Me.GetDouble(Me.GetField(fields.ValorMediasFeriasVenc_Res, "ValorMediasFeriasVenc_Res"))
    End Get
    Set(ByVal Value As Double)
      Me.SetDouble(Me.GetField(fields.ValorMediasFeriasVenc_Res, "ValorMediasFeriasVenc_Res"), Value)
    End Set
  End Property

  Public Overridable Property UsrAprov_Res() As String
    Get
      Return Me.GetString(Me.GetField(fields.UsrAprov_Res, "UsrAprov_Res"))
    End Get
    Set(ByVal Value As String)
      Me.SetString(Me.GetField(fields.UsrAprov_Res, "UsrAprov_Res"), Value)
    End Set
  End Property

  Public Overridable Property DataAprov_Res() As DateTime
    Get
      Return Me.GetDateTime(Me.GetField(fields.DataAprov_Res, "DataAprov_Res"))
    End Get
    Set(ByVal Value As DateTime)
      Me.SetDateTime(Me.GetField(fields.DataAprov_Res, "DataAprov_Res"), Value)
    End Set
  End Property

  ''' <summary>
  ''' This setter writes only Aprovada_Res. UsrAprov_Res and DataAprov_Res are set separately, so
  ''' setting the flag alone leaves them unchanged.
  ''' </summary>
  Public Overridable Property Aprovada_Res() As Boolean
    Get
      Return Me.GetBoolean(Me.GetField(fields.Aprovada_Res, "Aprovada_Res"))
    End Get
    Set(ByVal Value As Boolean)
      Me.SetBoolean(Me.GetField(fields.Aprovada_Res, "Aprovada_Res"), Value)
    End Set
  End Property

  Public Overridable Property Anexos_Res() As Byte
    Get
      ' Anexos_Res is a Byte, so a count of 256 or more cannot be stored, and converting such a
      ' count with CByte raises OverflowException.
      Return Me.GetByte(Me.GetField(fields.Anexos_Res, "Anexos_Res"))
    End Get
    Set(ByVal Value As Byte)
      Me.SetByte(Me.GetField(fields.Anexos_Res, "Anexos_Res"), Value)
    End Set
  End Property

  Public Overridable Property QtdeDiasUteis_Res() As Double
    Get
      ' QtdeDiasUteis_Res and QtdeDiasUteisTrab_Res are separate Doubles, and nothing requires
      ' either one to stay within the other.
      Return Me.GetDouble(Me.GetField(fields.QtdeDiasUteis_Res, "QtdeDiasUteis_Res"))
    End Get
    Set(ByVal Value As Double)
      Me.SetDouble(Me.GetField(fields.QtdeDiasUteis_Res, "QtdeDiasUteis_Res"), Value)
    End Set
  End Property

  Public Overridable Property DataPrevistaPgto_Res() As DateTime
    Get
      Return Me.GetDateTime(Me.GetField(fields.DataPrevistaPgto_Res, "DataPrevistaPgto_Res"))
    End Get
    Set(ByVal Value As DateTime)
      Me.SetDateTime(Me.GetField(fields.DataPrevistaPgto_Res, "DataPrevistaPgto_Res"), Value)
    End Set
  End Property

  Public Overridable Property ValorSalBase_Res() As Double
    Get
      ' ValorSalBase_Res is not tied to ValorRemuneracao_Res, so setting one leaves the other
      ' unchanged.
      Return Me.GetDouble(Me.GetField(fields.ValorSalBase_Res, "ValorSalBase_Res"))
    End Get
    Set(ByVal Value As Double)
      Me.SetDouble(Me.GetField(fields.ValorSalBase_Res, "ValorSalBase_Res"), Value)
    End Set
  End Property

  Public Overridable Property CodCargo_Res() As String
    Get
      ' CodCargo_Res is text, so "010" and "10" are different values when compared.
      Return Me.GetString(Me.GetField(fields.CodCargo_Res, "CodCargo_Res"))
    End Get
    Set(ByVal Value As String)
      Me.SetString(Me.GetField(fields.CodCargo_Res, "CodCargo_Res"), Value)
    End Set
  End Property

  Public Overridable Property NumFunc_Res() As Integer
    Get
      ' NumFunc_Res and NumProc_Res share the Integer type, so values move between them without a
      ' conversion.
      Return Me.GetInteger(Me.GetField(fields.NumFunc_Res, "NumFunc_Res"))
    End Get
    Set(ByVal Value As Integer)
      Me.SetInteger(Me.GetField(fields.NumFunc_Res, "NumFunc_Res"), Value)
    End Set
  End Property

  Public Overridable Property DataFimAviso_Res() As DateTime
    Get
      Return Me.GetDateTime(Me.GetField(fields.DataFimAviso_Res, "DataFimAviso_Res"))
    End Get
    Set(ByVal Value As DateTime)
      Me.SetDateTime(Me.GetField(fields.DataFimAviso_Res, "DataFimAviso_Res"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Each of the four notice-period quantities is its own Byte, with a range of 0 to 255. Their
  ''' setters write only their own columns. Nothing in this class ties them to each other or to
  ''' DataInicAviso_Res and DataFimAviso_Res.
  ''' </summary>
  Public Overridable Property QtdeAvisoPrevioTrab_Res() As Byte
    Get
      Return Me.GetByte(Me.GetField(fields.QtdeAvisoPrevioTrab_Res, "QtdeAvisoPrevioTrab_Res"))
    End Get
    Set(ByVal Value As Byte)
      Me.SetByte(Me.GetField(fields.QtdeAvisoPrevioTrab_Res, "QtdeAvisoPrevioTrab_Res"), Value)
    End Set
  End Property

  Public Overridable Property QtdeAvisoPrevioTrabDesc_Res() As Byte
    Get
      ' In VB, adding two Byte values gives a Byte. So QtdeAvisoPrevioTrab_Res +
      ' QtdeAvisoPrevioTrabDesc_Res with 200 and 100 raises OverflowException, and summing the
      ' counts needs CInt on each operand first.
      Return Me.GetByte(Me.GetField(fields.QtdeAvisoPrevioTrabDesc_Res, "QtdeAvisoPrevioTrabDesc_Res"))
    End Get
    Set(ByVal Value As Byte)
      Me.SetByte(Me.GetField(fields.QtdeAvisoPrevioTrabDesc_Res, "QtdeAvisoPrevioTrabDesc_Res"), Value)
    End Set
  End Property

  Public Overridable Property QtdeAvisoPrevioTrabInd_Res() As Byte
    Get
      Return Me.GetByte(Me.GetField(fields.QtdeAvisoPrevioTrabInd_Res, "QtdeAvisoPrevioTrabInd_Res"))
    End Get
    Set(ByVal Value As Byte)
      Me.SetByte(Me.GetField(fields.QtdeAvisoPrevioTrabInd_Res, "QtdeAvisoPrevioTrabInd_Res"), Value)
    End Set
  End Property

  Public Overridable Property QtdeAvisoPrevioInd_Res() As Byte
    Get
      Return Me.GetByte(Me.GetField(fields.QtdeAvisoPrevioInd_Res, "QtdeAvisoPrevioInd_Res"))
    End Get
    Set(ByVal Value As Byte)
      Me.SetByte(Me.GetField(fields.QtdeAvisoPrevioInd_Res, "QtdeAvisoPrevioInd_Res"), Value)
    End Set
  End Property

#End Region

End Class
