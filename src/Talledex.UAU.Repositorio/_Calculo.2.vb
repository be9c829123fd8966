' Exposes the columns of one calculation row as properties, built on accessors inherited from
' SqlClientEntity. The first four properties read and write typed values directly through
' GetDouble/SetDouble or GetByte/SetByte. Each s_ property shows its column as text instead. Its
' getter checks IsColumnNull first and returns String.Empty for null, otherwise formatting the
' value with the Get…AsString helper that matches the column type. Its setter turns empty text
' into a null column, and otherwise parses the text with the matching Set…AsString helper and
' assigns the result through the typed property of the same column. Each accessor names its column
' twice, as a fields member and as a string literal, and the two must agree.
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU


Partial Public MustInherit Class _Calculo
   Inherits SqlClientEntity

#Region "Methods ..."


   's_ methods 
   ' get and set values in table as string
   ' they are useful when we need to set values with string or do comparation like values in table

    Public Overridable Property VlrDedIRRFPensao_Cal() As Double
      Get
        ' Unlike the s_ properties, this getter has no IsColumnNull test, so GetDouble alone
        ' decides what a null column yields. Renaming the column means changing both the fields
        ' member and the literal.
        Return GetDouble(GetField(fields.VlrDedIRRFPensao_Cal, "VlrDedIRRFPensao_Cal"))
      End Get
      Set(ByVal Value As Double)
        ' This setter can only store a number. A column that must be cleared to null needs a
        ' string-style property with the empty-text rule used further down.
        SetDouble(GetField(fields.VlrDedIRRFPensao_Cal, "VlrDedIRRFPensao_Cal"), Value)
      End Set
    End Property

    ''' <summary>
    ''' The value is typed as Byte, so only 0 through 255 can be passed. A wider value that is out
    ''' of range fails in the caller's conversion to Byte before SetByte is reached.
    ''' </summary>
    Public Overridable Property IndicaCalculoIRRF_Cal() As Byte
      Get
        Return GetByte(GetField(fields.IndicaCalculoIRRF_Cal, "IndicaCalculoIRRF_Cal"))
      End Get
      Set(ByVal Value As Byte)
        SetByte(GetField(fields.IndicaCalculoIRRF_Cal, "IndicaCalculoIRRF_Cal"), Value)
      End Set
    End Property

    ''' <summary>
    ''' This property follows the same direct Double pattern as VlrDedIRRFPensao_Cal, with no null
    ''' check on read and no way to write null.
    ''' </summary>
    Public Overridable Property BaseBrutaIRRFDifFerias_Cal() As Double
      Get
        Return GetDouble(GetField(fields.BaseBrutaIRRFDifFerias_Cal, "BaseBrutaIRRFDifFerias_Cal"))
      End Get
      Set(ByVal Value As Double)
        SetDouble(GetField(fields.BaseBrutaIRRFDifFerias_Cal, "BaseBrutaIRRFDifFerias_Cal"), Value)
      End Set
    End Property

    ''' <summary>
    ''' The same direct Double read and write applies here. Null handling rests on GetDouble and
    ''' SetDouble.
    ''' </summary>
    Public Overridable Property VlrDedIRRFPensaoDifFerias_Cal() As Double
      Get
        Return GetDouble(GetField(fields.VlrDedIRRFPensaoDifFerias_Cal, "VlrDedIRRFPensaoDifFerias_Cal"))
      End Get
      Set(ByVal Value As Double)
        SetDouble(GetField(fields.VlrDedIRRFPensaoDifFerias_Cal, "VlrDedIRRFPensaoDifFerias_Cal"), Value)
      End Set
    End Property

    ''' <summary>
    ''' This is the string view of an integer column. The null test runs before GetField, so a null
    ''' column returns String.Empty without any integer conversion being attempted.
    ''' </summary>
    Public Overridable Property s_NumCapRH_Cal() As String
      Get
        Return If(IsColumnNull("NumCapRH_Cal"), _
          String.Empty, GetIntegerAsString(GetField(fields.NumCapRH_Cal, "NumCapRH_Cal")))
      End Get
      Set(ByVal Value As String)
        ' In VB, comparing with = against String.Empty is also true for Nothing, so both "" and
        ' Nothing clear the column instead of reaching the parser. Text made only of spaces is not
        ' empty and goes on to SetIntegerAsString.
        If Value = String.Empty Then
          SetColumnNull("NumCapRH_Cal")
        Else
          ' The parsed value is assigned through the typed NumCapRH_Cal property rather than
          ' written to the field directly, so whatever that property's setter does also applies to
          ' string writes. For example, s_NumCapRH_Cal = "" stores null, and reading it back gives
          ' "" again.
          NumCapRH_Cal = SetIntegerAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' The text form of the date is decided entirely by GetDateTimeAsString and
    ''' SetDateTimeAsString. This property only adds the mapping between null and empty text in both
    ''' directions.
    ''' </summary>
    Public Overridable Property s_DataFolha_Cal() As String
      Get
        Return If(IsColumnNull("DataFolha_Cal"), _
          String.Empty, GetDateTimeAsString(GetField(fields.DataFolha_Cal, "DataFolha_Cal")))
      End Get
      Set(ByVal Value As String)
        ' Empty text is the only way to null this date through the string view. Any other text is
        ' handed to SetDateTimeAsString to parse.
        If Value = String.Empty Then
          SetColumnNull("DataFolha_Cal")
        Else
          DataFolha_Cal = SetDateTimeAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' This integer column follows the same pattern as s_NumCapRH_Cal: a null column reads as "",
    ''' and "" or Nothing written here stores null.
    ''' </summary>
    Public Overridable Property s_NumFunc_Cal() As String
      Get
        Return If(IsColumnNull("NumFunc_Cal"), _
          String.Empty, GetIntegerAsString(GetField(fields.NumFunc_Cal, "NumFunc_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("NumFunc_Cal")
        Else
          NumFunc_Cal = SetIntegerAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' This Double column is formatted by GetDoubleAsString, so the exact text, such as separators
    ''' and decimals, comes from that helper and not from this property.
    ''' </summary>
    Public Overridable Property s_QtdeHora_Cal() As String
      Get
        Return If(IsColumnNull("QtdeHora_Cal"), _
          String.Empty, GetDoubleAsString(GetField(fields.QtdeHora_Cal, "QtdeHora_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("QtdeHora_Cal")
        Else
          ' Non-empty text reaches SetDoubleAsString, and the result goes through the typed
          ' QtdeHora_Cal setter.
          QtdeHora_Cal = SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Reading and writing ValProvento_Cal follows the same Double pattern.
    ''' </summary>
    Public Overridable Property s_ValProvento_Cal() As String
      Get
        Return If(IsColumnNull("ValProvento_Cal"), _
          String.Empty, GetDoubleAsString(GetField(fields.ValProvento_Cal, "ValProvento_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("ValProvento_Cal")
        Else
          ValProvento_Cal = SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' ValDesconto_Cal is another Double column handled by the same null-to-empty mapping.
    ''' </summary>
    Public Overridable Property s_ValDesconto_Cal() As String
      Get
        Return If(IsColumnNull("ValDesconto_Cal"), _
          String.Empty, GetDoubleAsString(GetField(fields.ValDesconto_Cal, "ValDesconto_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("ValDesconto_Cal")
        Else
          ValDesconto_Cal = SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' ValLiquido_Cal is stored as its own column. Nothing here derives it from ValProvento_Cal or
    ''' ValDesconto_Cal, so callers must write it themselves.
    ''' </summary>
    Public Overridable Property s_ValLiquido_Cal() As String
      Get
        Return If(IsColumnNull("ValLiquido_Cal"), _
          String.Empty, GetDoubleAsString(GetField(fields.ValLiquido_Cal, "ValLiquido_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("ValLiquido_Cal")
        Else
          ValLiquido_Cal = SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' ValFgts_Cal follows the same Double pattern. A null reads as "", and "" writes null.
    ''' </summary>
    Public Overridable Property s_ValFgts_Cal() As String
      Get
        Return If(IsColumnNull("ValFgts_Cal"), _
          String.Empty, GetDoubleAsString(GetField(fields.ValFgts_Cal, "ValFgts_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("ValFgts_Cal")
        Else
          ValFgts_Cal = SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' This accessor for ValTribFgts_Cal is another Double view with the same rules.
    ''' </summary>
    Public Overridable Property s_ValTribFgts_Cal() As String
      Get
        Return If(IsColumnNull("ValTribFgts_Cal"), _
          String.Empty, GetDoubleAsString(GetField(fields.ValTribFgts_Cal, "ValTribFgts_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("ValTribFgts_Cal")
        Else
          ValTribFgts_Cal = SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' ValTribInss_Cal uses the same Double pattern.
    ''' </summary>
    Public Overridable Property s_ValTribInss_Cal() As String
      Get
        Return If(IsColumnNull("ValTribInss_Cal"), _
          String.Empty, GetDoubleAsString(GetField(fields.ValTribInss_Cal, "ValTribInss_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("ValTribInss_Cal")
        Else
          ValTribInss_Cal = SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' ValTribIrrf_Cal uses the same Double pattern.
    ''' </summary>
    Public Overridable Property s_ValTribIrrf_Cal() As String
      Get
        Return If(IsColumnNull("ValTribIrrf_Cal"), _
          String.Empty, GetDoubleAsString(GetField(fields.ValTribIrrf_Cal, "ValTribIrrf_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("ValTribIrrf_Cal")
        Else
          ValTribIrrf_Cal = SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' ValTribIrrfF_Cal is a separate column from ValTribIrrf_Cal, and each has its own fields
    ''' member and literal. A copy-paste change must keep the trailing F in both places.
    ''' </summary>
    Public Overridable Property s_ValTribIrrfF_Cal() As String
      Get
        Return If(IsColumnNull("ValTribIrrfF_Cal"), _
          String.Empty, GetDoubleAsString(GetField(fields.ValTribIrrfF_Cal, "ValTribIrrfF_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("ValTribIrrfF_Cal")
        Else
          ValTribIrrfF_Cal = SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' ValTribInssF_Cal is likewise distinct from ValTribInss_Cal by its trailing F.
    ''' </summary>
    Public Overridable Property s_ValTribInssF_Cal() As String
      Get
        Return If(IsColumnNull("ValTribInssF_Cal"), _
          String.Empty, GetDoubleAsString(GetField(fields.ValTribInssF_Cal, "ValTribInssF_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("ValTribInssF_Cal")
        Else
          ValTribInssF_Cal = SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' ValTribInssD_Cal is distinct from ValTribInss_Cal by its trailing D.
    ''' </summary>
    Public Overridable Property s_ValTribInssD_Cal() As String
      Get
        Return If(IsColumnNull("ValTribInssD_Cal"), _
          String.Empty, GetDoubleAsString(GetField(fields.ValTribInssD_Cal, "ValTribInssD_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("ValTribInssD_Cal")
        Else
          ValTribInssD_Cal = SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' ValTribIrrfD_Cal is distinct from ValTribIrrf_Cal by its trailing D.
    ''' </summary>
    Public Overridable Property s_ValTribIrrfD_Cal() As String
      Get
        Return If(IsColumnNull("ValTribIrrfD_Cal"), _
          String.Empty, GetDoubleAsString(GetField(fields.ValTribIrrfD_Cal, "ValTribIrrfD_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("ValTribIrrfD_Cal")
        Else
          ValTribIrrfD_Cal = SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' ValTribFgtsD_Cal is distinct from ValTribFgts_Cal by its trailing D.
    ''' </summary>
    Public Overridable Property s_ValTribFgtsD_Cal() As String
      Get
        Return If(IsColumnNull("ValTribFgtsD_Cal"), _
          String.Empty, GetDoubleAsString(GetField(fields.ValTribFgtsD_Cal, "ValTribFgtsD_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("ValTribFgtsD_Cal")
        Else
          ValTribFgtsD_Cal = SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' For a text column, the empty-text rule means an empty string is never stored. Writing ""
    ''' gives null, and null reads back as "", so the two cannot be told apart through this
    ''' property.
    ''' </summary>
    Public Overridable Property s_CodSitF_Cal() As String
      Get
        Return If(IsColumnNull("CodSitF_Cal"), _
          String.Empty, GetStringAsString(GetField(fields.CodSitF_Cal, "CodSitF_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("CodSitF_Cal")
        Else
          ' Even for a string column, the value passes through SetStringAsString before reaching
          ' the typed CodSitF_Cal property. Any change that helper makes therefore applies here
          ' too.
          CodSitF_Cal = SetStringAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' This is a Byte column viewed as text. Text for a number outside the Byte range reaches
    ''' SetByteAsString, which decides what happens to it.
    ''' </summary>
    Public Overridable Property s_NumCotaSalFam_Cal() As String
      Get
        Return If(IsColumnNull("NumCotaSalFam_Cal"), _
          String.Empty, GetByteAsString(GetField(fields.NumCotaSalFam_Cal, "NumCotaSalFam_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("NumCotaSalFam_Cal")
        Else
          NumCotaSalFam_Cal = SetByteAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' NumFalta_Cal is stored as Double, not integer, so fractional values can be read and written
    ''' as text.
    ''' </summary>
    Public Overridable Property s_NumFalta_Cal() As String
      Get
        Return If(IsColumnNull("NumFalta_Cal"), _
          String.Empty, GetDoubleAsString(GetField(fields.NumFalta_Cal, "NumFalta_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("NumFalta_Cal")
        Else
          NumFalta_Cal = SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' PorcAliqIrrf_Cal uses the same Double pattern. The value is stored exactly as parsed, and
    ''' nothing here scales it as a percentage.
    ''' </summary>
    Public Overridable Property s_PorcAliqIrrf_Cal() As String
      Get
        Return If(IsColumnNull("PorcAliqIrrf_Cal"), _
          String.Empty, GetDoubleAsString(GetField(fields.PorcAliqIrrf_Cal, "PorcAliqIrrf_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("PorcAliqIrrf_Cal")
        Else
          PorcAliqIrrf_Cal = SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' ValDepIrrf_Cal uses the same Double pattern.
    ''' </summary>
    Public Overridable Property s_ValDepIrrf_Cal() As String
      Get
        Return If(IsColumnNull("ValDepIrrf_Cal"), _
          String.Empty, GetDoubleAsString(GetField(fields.ValDepIrrf_Cal, "ValDepIrrf_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("ValDepIrrf_Cal")
        Else
          ValDepIrrf_Cal = SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' ValDespMedIrrf_Cal uses the same Double pattern.
    ''' </summary>
    Public Overridable Property s_ValDespMedIrrf_Cal() As String
      Get
        Return If(IsColumnNull("ValDespMedIrrf_Cal"), _
          String.Empty, GetDoubleAsString(GetField(fields.ValDespMedIrrf_Cal, "ValDespMedIrrf_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("ValDespMedIrrf_Cal")
        Else
          ValDespMedIrrf_Cal = SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' QtdeHExtra_Cal is a Double, like QtdeHora_Cal.
    ''' </summary>
    Public Overridable Property s_QtdeHExtra_Cal() As String
      Get
        Return If(IsColumnNull("QtdeHExtra_Cal"), _
          String.Empty, GetDoubleAsString(GetField(fields.QtdeHExtra_Cal, "QtdeHExtra_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("QtdeHExtra_Cal")
        Else
          QtdeHExtra_Cal = SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' ValRemuneracao_Cal is a Double. Note that QtdeRemuneracao_Cal further down is a Short.
    ''' </summary>
    Public Overridable Property s_ValRemuneracao_Cal() As String
      Get
        Return If(IsColumnNull("ValRemuneracao_Cal"), _
          String.Empty, GetDoubleAsString(GetField(fields.ValRemuneracao_Cal, "ValRemuneracao_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("ValRemuneracao_Cal")
        Else
          ValRemuneracao_Cal = SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' This text column follows the same rule as s_CodSitF_Cal, so an empty user value is stored as
    ''' null.
    ''' </summary>
    Public Overridable Property s_UsrCad_Cal() As String
      Get
        Return If(IsColumnNull("UsrCad_Cal"), _
          String.Empty, GetStringAsString(GetField(fields.UsrCad_Cal, "UsrCad_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("UsrCad_Cal")
        Else
          UsrCad_Cal = SetStringAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' DataCad_Cal is a date column with the same text handling as s_DataFolha_Cal.
    ''' </summary>
    Public Overridable Property s_DataCad_Cal() As String
      Get
        Return If(IsColumnNull("DataCad_Cal"), _
          String.Empty, GetDateTimeAsString(GetField(fields.DataCad_Cal, "DataCad_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("DataCad_Cal")
        Else
          DataCad_Cal = SetDateTimeAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Empresa_Cal is a Short column. The text is converted by SetShortAsString, so its range is
    ''' that of Short rather than Integer.
    ''' </summary>
    Public Overridable Property s_Empresa_Cal() As String
      Get
        Return If(IsColumnNull("Empresa_Cal"), _
          String.Empty, GetShortAsString(GetField(fields.Empresa_Cal, "Empresa_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("Empresa_Cal")
        Else
          Empresa_Cal = SetShortAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Obra_Cal is a text column, so empty text is stored as null.
    ''' </summary>
    Public Overridable Property s_Obra_Cal() As String
      Get
        Return If(IsColumnNull("Obra_Cal"), _
          String.Empty, GetStringAsString(GetField(fields.Obra_Cal, "Obra_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("Obra_Cal")
        Else
          Obra_Cal = SetStringAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' ValBruto_Cal uses the same Double pattern.
    ''' </summary>
    Public Overridable Property s_ValBruto_Cal() As String
      Get
        Return If(IsColumnNull("ValBruto_Cal"), _
          String.Empty, GetDoubleAsString(GetField(fields.ValBruto_Cal, "ValBruto_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("ValBruto_Cal")
        Else
          ValBruto_Cal = SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' CEIObra_Cal is a text column that goes through SetStringAsString and the typed property.
    ''' </summary>
    Public Overridable Property s_CEIObra_Cal() As String
      Get
        Return If(IsColumnNull("CEIObra_Cal"), _
          String.Empty, GetStringAsString(GetField(fields.CEIObra_Cal, "CEIObra_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("CEIObra_Cal")
        Else
          CEIObra_Cal = SetStringAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' QtdeRemuneracao_Cal is held as Short, although ValRemuneracao_Cal beside it is a Double.
    ''' </summary>
    Public Overridable Property s_QtdeRemuneracao_Cal() As String
      Get
        Return If(IsColumnNull("QtdeRemuneracao_Cal"), _
          String.Empty, GetShortAsString(GetField(fields.QtdeRemuneracao_Cal, "QtdeRemuneracao_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("QtdeRemuneracao_Cal")
        Else
          QtdeRemuneracao_Cal = SetShortAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' PorcAliqInss_Cal is a Double, stored as parsed, in the same way as PorcAliqIrrf_Cal.
    ''' </summary>
    Public Overridable Property s_PorcAliqInss_Cal() As String
      Get
        Return If(IsColumnNull("PorcAliqInss_Cal"), _
          String.Empty, GetDoubleAsString(GetField(fields.PorcAliqInss_Cal, "PorcAliqInss_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("PorcAliqInss_Cal")
        Else
          PorcAliqInss_Cal = SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' NumProc_Cal is an integer column handled like s_NumFunc_Cal.
    ''' </summary>
    Public Overridable Property s_NumProc_Cal() As String
      Get
        Return If(IsColumnNull("NumProc_Cal"), _
          String.Empty, GetIntegerAsString(GetField(fields.NumProc_Cal, "NumProc_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("NumProc_Cal")
        Else
          NumProc_Cal = SetIntegerAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' This is a Boolean column shown as text. Which strings count as true or false is decided by
    ''' GetBooleanAsString and SetBooleanAsString, and only empty text maps to null.
    ''' </summary>
    Public Overridable Property s_LancManual_Cal() As String
      Get
        Return If(IsColumnNull("LancManual_Cal"), _
          String.Empty, GetBooleanAsString(GetField(fields.LancManual_Cal, "LancManual_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("LancManual_Cal")
        Else
          LancManual_Cal = SetBooleanAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' EmpresaProc_Cal is a Short column, paired with Empresa_Cal, and uses the same conversion
    ''' helpers.
    ''' </summary>
    Public Overridable Property s_EmpresaProc_Cal() As String
      Get
        Return If(IsColumnNull("EmpresaProc_Cal"), _
          String.Empty, GetShortAsString(GetField(fields.EmpresaProc_Cal, "EmpresaProc_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("EmpresaProc_Cal")
        Else
          EmpresaProc_Cal = SetShortAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' ObraProc_Cal is a text column, paired with Obra_Cal.
    ''' </summary>
    Public Overridable Property s_ObraProc_Cal() As String
      Get
        Return If(IsColumnNull("ObraProc_Cal"), _
          String.Empty, GetStringAsString(GetField(fields.ObraProc_Cal, "ObraProc_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("ObraProc_Cal")
        Else
          ObraProc_Cal = SetStringAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' DataPgto_Cal is a date column with the same null-to-empty mapping as the other date
    ''' properties.
    ''' </summary>
    Public Overridable Property s_DataPgto_Cal() As String
      Get
        Return If(IsColumnNull("DataPgto_Cal"), _
          String.Empty, GetDateTimeAsString(GetField(fields.DataPgto_Cal, "DataPgto_Cal")))
      End Get
      Set(ByVal Value As String)
        If Value = String.Empty Then
          SetColumnNull("DataPgto_Cal")
        Else
          DataPgto_Cal = SetDateTimeAsString(Value)
        End If
      End Set
    End Property

#End Region

  End Class
