' Exposes the columns of a project-map record as properties over the SqlClientEntity base, reading
' and writing through the base's GetField lookup and its typed Get/Set helpers. The first four
' properties return the typed value directly with no null branch. Each s_ property wraps a column
' as text: a null column reads as an empty string, and assigning an empty string writes a database
' null. Non-empty text is converted by the matching Set...AsString helper and stored through the
' typed property of the same column, so text writes and typed writes end in the same column. Every
' property is Overridable, so a derived class can replace any accessor.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _MapaProjeto
  Inherits SqlClientEntity

#Region " Schema "

  ''' <summary>
  ''' Read and written with no null check, unlike the s_ properties below; GetBoolean receives the
  ''' field that GetField resolves from the fields entry and the column name given as its second
  ''' argument.
  ''' </summary>
  Public Overridable Property AjustarOrcamentoPOC_mpprj As Boolean
    Get
      Return Me.GetBoolean(Me.GetField(Me.fields.AjustarOrcamentoPOC_mpprj, "AjustarOrcamentoPOC_mpprj"))
    End Get
    Set(ByVal Value As Boolean)
      ' Assigning False writes False, not null; only the s_ wrappers in this region can clear a
      ' column to null.
      Me.SetBoolean(Me.GetField(Me.fields.AjustarOrcamentoPOC_mpprj, "AjustarOrcamentoPOC_mpprj"), Value)
    End Set
  End Property

  ''' <summary>
  ''' The value is handed to SetString as given rather than turned into a null, which is what the s_
  ''' string wrappers do with empty input.
  ''' </summary>
  Public Overridable Property DescrAjusteOrcamentoPOC_mpprj As String
    Get
      Return Me.GetString(Me.GetField(Me.fields.DescrAjusteOrcamentoPOC_mpprj, "DescrAjusteOrcamentoPOC_mpprj"))
    End Get
    Set(ByVal Value As String)
      Me.SetString(Me.GetField(Me.fields.DescrAjusteOrcamentoPOC_mpprj, "DescrAjusteOrcamentoPOC_mpprj"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Typed Double access with no null branch; code that must tell an empty column from a value
  ''' should test IsColumnNull("ValLimiteMajoracao_mpprj") first, as the s_ properties do.
  ''' </summary>
  Public Overridable Property ValLimiteMajoracao_mpprj As Double
    Get
      Return Me.GetDouble(Me.GetField(Me.fields.ValLimiteMajoracao_mpprj, "ValLimiteMajoracao_mpprj"))
    End Get
    Set(ByVal Value As Double)
      Me.SetDouble(Me.GetField(Me.fields.ValLimiteMajoracao_mpprj, "ValLimiteMajoracao_mpprj"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Same Double pattern as ValLimiteMajoracao_mpprj, with its own fields entry and column name.
  ''' </summary>
  Public Overridable Property PorcMajoracao_mpprj As Double
    Get
      Return Me.GetDouble(Me.GetField(Me.fields.PorcMajoracao_mpprj, "PorcMajoracao_mpprj"))
    End Get
    Set(ByVal Value As Double)
      Me.SetDouble(Me.GetField(Me.fields.PorcMajoracao_mpprj, "PorcMajoracao_mpprj"), Value)
    End Set
  End Property

  ''' <summary>
  ''' Text view of the integer column Num_mpprj. Getter and setter keep a round trip: null reads as
  ''' "", and writing that "" back clears the column again instead of passing it to the integer
  ''' conversion.
  ''' </summary>
  Public Overridable Property s_Num_mpprj As String
    Get
      ' The null test comes first, so GetIntegerAsString is only called for a column that holds a
      ' value.
      If Me.IsColumnNull("Num_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetIntegerAsString(Me.GetField(Me.fields.Num_mpprj, "Num_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      ' VB's = on strings treats Nothing as equal to String.Empty, so both Nothing and "" take the
      ' null branch; text such as " " is not equal and goes on to SetIntegerAsString.
      If String.Empty = Value Then
        Me.SetColumnNull("Num_mpprj")
      Else
        ' The converted value is assigned through the typed Num_mpprj property rather than a Set
        ' helper, so whatever that property does on assignment also runs for text input.
        Me.Num_mpprj = Me.SetIntegerAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Short-typed counterpart of s_Num_mpprj: GetShortAsString formats the value and
  ''' SetShortAsString converts text back.
  ''' </summary>
  Public Overridable Property s_Empresa_mpprj As String
    Get
      If Me.IsColumnNull("Empresa_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetShortAsString(Me.GetField(Me.fields.Empresa_mpprj, "Empresa_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        ' The column name literal here must match the ones passed to IsColumnNull and GetField; a
        ' mismatch would clear or test a different column from the one read.
        Me.SetColumnNull("Empresa_mpprj")
      Else
        Me.Empresa_mpprj = Me.SetShortAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' For a text column the wrapper has a consequence: an empty description cannot be stored as an
  ''' empty string through this property, because "" is taken as a request for null.
  ''' </summary>
  Public Overridable Property s_Descr_mpprj As String
    Get
      If Me.IsColumnNull("Descr_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetStringAsString(Me.GetField(Me.fields.Descr_mpprj, "Descr_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("Descr_mpprj")
      Else
        Me.Descr_mpprj = Me.SetStringAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' DateTime column exposed as text; the format read and the text accepted on write are decided by
  ''' GetDateTimeAsString and SetDateTimeAsString.
  ''' </summary>
  Public Overridable Property s_DataCad_mpprj As String
    Get
      If Me.IsColumnNull("DataCad_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataCad_mpprj, "DataCad_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("DataCad_mpprj")
      Else
        ' Reached only for non-empty text; the converted DateTime is stored through the typed
        ' DataCad_mpprj property.
        Me.DataCad_mpprj = Me.SetDateTimeAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Same string pattern as s_Descr_mpprj: "" on write and "" on read both stand for a null
  ''' UsrCad_mpprj column.
  ''' </summary>
  Public Overridable Property s_UsrCad_mpprj As String
    Get
      If Me.IsColumnNull("UsrCad_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetStringAsString(Me.GetField(Me.fields.UsrCad_mpprj, "UsrCad_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("UsrCad_mpprj")
      Else
        Me.UsrCad_mpprj = Me.SetStringAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Anexos_mpprj is handled as a Byte column, formatted by GetByteAsString and converted by
  ''' SetByteAsString.
  ''' </summary>
  Public Overridable Property s_Anexos_mpprj As String
    Get
      If Me.IsColumnNull("Anexos_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetByteAsString(Me.GetField(Me.fields.Anexos_mpprj, "Anexos_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("Anexos_mpprj")
      Else
        Me.Anexos_mpprj = Me.SetByteAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Through this wrapper a Boolean column has three states: null reads as "", and the texts for
  ''' true and false come from GetBooleanAsString.
  ''' </summary>
  Public Overridable Property s_CorrigirCustoOrcado_mpprj As String
    Get
      If Me.IsColumnNull("CorrigirCustoOrcado_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetBooleanAsString(Me.GetField(Me.fields.CorrigirCustoOrcado_mpprj, "CorrigirCustoOrcado_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("CorrigirCustoOrcado_mpprj")
      Else
        ' SetBooleanAsString decides which texts count as true or false; the empty string never
        ' reaches it.
        Me.CorrigirCustoOrcado_mpprj = Me.SetBooleanAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' String wrapper for CodIdx_mpprj, following the s_Descr_mpprj pattern.
  ''' </summary>
  Public Overridable Property s_CodIdx_mpprj As String
    Get
      If Me.IsColumnNull("CodIdx_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetStringAsString(Me.GetField(Me.fields.CodIdx_mpprj, "CodIdx_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("CodIdx_mpprj")
      Else
        Me.CodIdx_mpprj = Me.SetStringAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Byte-typed like s_Anexos_mpprj, converted with GetByteAsString and SetByteAsString.
  ''' </summary>
  Public Overridable Property s_RetroagirIdx_mpprj As String
    Get
      If Me.IsColumnNull("RetroagirIdx_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetByteAsString(Me.GetField(Me.fields.RetroagirIdx_mpprj, "RetroagirIdx_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("RetroagirIdx_mpprj")
      Else
        Me.RetroagirIdx_mpprj = Me.SetByteAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' First of a run of Double columns, each using GetDoubleAsString and SetDoubleAsString, so these
  ''' columns can hold null, which the plain Double properties above cannot return through their
  ''' getters.
  ''' </summary>
  Public Overridable Property s_PorcProvManutencao_mpprj As String
    Get
      If Me.IsColumnNull("PorcProvManutencao_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcProvManutencao_mpprj, "PorcProvManutencao_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("PorcProvManutencao_mpprj")
      Else
        Me.PorcProvManutencao_mpprj = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' The percentage wrappers from here to s_PorcAliqCOFINS_mpprj differ only in column; a column
  ''' added the same way needs its name repeated identically in IsColumnNull, GetField,
  ''' SetColumnNull and the typed property.
  ''' </summary>
  Public Overridable Property s_PorcBaseIRPJ_mpprj As String
    Get
      If Me.IsColumnNull("PorcBaseIRPJ_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcBaseIRPJ_mpprj, "PorcBaseIRPJ_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("PorcBaseIRPJ_mpprj")
      Else
        Me.PorcBaseIRPJ_mpprj = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_PorcBaseCSLL_mpprj As String
    Get
      If Me.IsColumnNull("PorcBaseCSLL_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcBaseCSLL_mpprj, "PorcBaseCSLL_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("PorcBaseCSLL_mpprj")
      Else
        Me.PorcBaseCSLL_mpprj = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Same Double text wrapper, for PorcAliqIRPJ_mpprj.
  ''' </summary>
  Public Overridable Property s_PorcAliqIRPJ_mpprj As String
    Get
      If Me.IsColumnNull("PorcAliqIRPJ_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcAliqIRPJ_mpprj, "PorcAliqIRPJ_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("PorcAliqIRPJ_mpprj")
      Else
        Me.PorcAliqIRPJ_mpprj = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_PorcAliqCSLL_mpprj As String
    Get
      If Me.IsColumnNull("PorcAliqCSLL_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcAliqCSLL_mpprj, "PorcAliqCSLL_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("PorcAliqCSLL_mpprj")
      Else
        Me.PorcAliqCSLL_mpprj = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Same Double text wrapper, for PorcAliqPIS_mpprj.
  ''' </summary>
  Public Overridable Property s_PorcAliqPIS_mpprj As String
    Get
      If Me.IsColumnNull("PorcAliqPIS_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcAliqPIS_mpprj, "PorcAliqPIS_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("PorcAliqPIS_mpprj")
      Else
        Me.PorcAliqPIS_mpprj = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  Public Overridable Property s_PorcAliqCOFINS_mpprj As String
    Get
      If Me.IsColumnNull("PorcAliqCOFINS_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcAliqCOFINS_mpprj, "PorcAliqCOFINS_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("PorcAliqCOFINS_mpprj")
      Else
        Me.PorcAliqCOFINS_mpprj = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Clearing this limit with "" stores null rather than zero, so a reader can tell an unset limit
  ''' ("") from one that was set.
  ''' </summary>
  Public Overridable Property s_ValLimiteAdicIRPJ_mpprj As String
    Get
      If Me.IsColumnNull("ValLimiteAdicIRPJ_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValLimiteAdicIRPJ_mpprj, "ValLimiteAdicIRPJ_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("ValLimiteAdicIRPJ_mpprj")
      Else
        Me.ValLimiteAdicIRPJ_mpprj = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Same Double text wrapper, for PorcAliqAdicIRPJ_mpprj.
  ''' </summary>
  Public Overridable Property s_PorcAliqAdicIRPJ_mpprj As String
    Get
      If Me.IsColumnNull("PorcAliqAdicIRPJ_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcAliqAdicIRPJ_mpprj, "PorcAliqAdicIRPJ_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("PorcAliqAdicIRPJ_mpprj")
      Else
        Me.PorcAliqAdicIRPJ_mpprj = Me.SetDoubleAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' String wrapper for ObraFiscal_mpprj; as with the other text columns here, an empty value is
  ''' stored as null.
  ''' </summary>
  Public Overridable Property s_ObraFiscal_mpprj As String
    Get
      If Me.IsColumnNull("ObraFiscal_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetStringAsString(Me.GetField(Me.fields.ObraFiscal_mpprj, "ObraFiscal_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("ObraFiscal_mpprj")
      Else
        Me.ObraFiscal_mpprj = Me.SetStringAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Boolean flag via text; null, true and false stay distinguishable.
  ''' </summary>
  Public Overridable Property s_CalculoAVPpeloPOC_mpprj As String
    Get
      If Me.IsColumnNull("CalculoAVPpeloPOC_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetBooleanAsString(Me.GetField(Me.fields.CalculoAVPpeloPOC_mpprj, "CalculoAVPpeloPOC_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("CalculoAVPpeloPOC_mpprj")
      Else
        Me.CalculoAVPpeloPOC_mpprj = Me.SetBooleanAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Boolean wrapper for UsarControleFinanceiro_mpprj, same three-state behaviour as
  ''' s_CorrigirCustoOrcado_mpprj.
  ''' </summary>
  Public Overridable Property s_UsarControleFinanceiro_mpprj As String
    Get
      If Me.IsColumnNull("UsarControleFinanceiro_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetBooleanAsString(Me.GetField(Me.fields.UsarControleFinanceiro_mpprj, "UsarControleFinanceiro_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("UsarControleFinanceiro_mpprj")
      Else
        Me.UsarControleFinanceiro_mpprj = Me.SetBooleanAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Boolean wrapper for TerrenoNaDataDeLancamento_mpprj.
  ''' </summary>
  Public Overridable Property s_TerrenoNaDataDeLancamento_mpprj As String
    Get
      If Me.IsColumnNull("TerrenoNaDataDeLancamento_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetBooleanAsString(Me.GetField(Me.fields.TerrenoNaDataDeLancamento_mpprj, "TerrenoNaDataDeLancamento_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("TerrenoNaDataDeLancamento_mpprj")
      Else
        Me.TerrenoNaDataDeLancamento_mpprj = Me.SetBooleanAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Boolean wrapper for TipoProvisaoMntCustoIncorrido_mpprj, converted with the Boolean helpers.
  ''' </summary>
  Public Overridable Property s_TipoProvisaoMntCustoIncorrido_mpprj As String
    Get
      If Me.IsColumnNull("TipoProvisaoMntCustoIncorrido_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetBooleanAsString(Me.GetField(Me.fields.TipoProvisaoMntCustoIncorrido_mpprj, "TipoProvisaoMntCustoIncorrido_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("TipoProvisaoMntCustoIncorrido_mpprj")
      Else
        Me.TipoProvisaoMntCustoIncorrido_mpprj = Me.SetBooleanAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Boolean wrapper for ProcessoNaoProvisionadoPelaDataPgto_mpprj.
  ''' </summary>
  Public Overridable Property s_ProcessoNaoProvisionadoPelaDataPgto_mpprj As String
    Get
      If Me.IsColumnNull("ProcessoNaoProvisionadoPelaDataPgto_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetBooleanAsString(Me.GetField(Me.fields.ProcessoNaoProvisionadoPelaDataPgto_mpprj, "ProcessoNaoProvisionadoPelaDataPgto_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("ProcessoNaoProvisionadoPelaDataPgto_mpprj")
      Else
        Me.ProcessoNaoProvisionadoPelaDataPgto_mpprj = Me.SetBooleanAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Uses the Byte helpers, as s_Anexos_mpprj does, so its text form follows Byte conversion rather
  ''' than the DateTime helpers of s_DataCad_mpprj.
  ''' </summary>
  Public Overridable Property s_DataDeposito_mpprj As String
    Get
      If Me.IsColumnNull("DataDeposito_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetByteAsString(Me.GetField(Me.fields.DataDeposito_mpprj, "DataDeposito_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("DataDeposito_mpprj")
      Else
        Me.DataDeposito_mpprj = Me.SetByteAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Boolean wrapper for TerrenoNoCalculoManutencao_mpprj.
  ''' </summary>
  Public Overridable Property s_TerrenoNoCalculoManutencao_mpprj As String
    Get
      If Me.IsColumnNull("TerrenoNoCalculoManutencao_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetBooleanAsString(Me.GetField(Me.fields.TerrenoNoCalculoManutencao_mpprj, "TerrenoNoCalculoManutencao_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("TerrenoNoCalculoManutencao_mpprj")
      Else
        Me.TerrenoNoCalculoManutencao_mpprj = Me.SetBooleanAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Boolean wrapper for ConsiderarCapDescAcres_mpprj.
  ''' </summary>
  Public Overridable Property s_ConsiderarCapDescAcres_mpprj As String
    Get
      If Me.IsColumnNull("ConsiderarCapDescAcres_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetBooleanAsString(Me.GetField(Me.fields.ConsiderarCapDescAcres_mpprj, "ConsiderarCapDescAcres_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("ConsiderarCapDescAcres_mpprj")
      Else
        Me.ConsiderarCapDescAcres_mpprj = Me.SetBooleanAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Boolean wrapper for ConsiderarPermutaBaseImposto_mpprj.
  ''' </summary>
  Public Overridable Property s_ConsiderarPermutaBaseImposto_mpprj As String
    Get
      If Me.IsColumnNull("ConsiderarPermutaBaseImposto_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetBooleanAsString(Me.GetField(Me.fields.ConsiderarPermutaBaseImposto_mpprj, "ConsiderarPermutaBaseImposto_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("ConsiderarPermutaBaseImposto_mpprj")
      Else
        Me.ConsiderarPermutaBaseImposto_mpprj = Me.SetBooleanAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' A null value, read as "", is distinct from false here, so code branching on this text has
  ''' three cases to handle.
  ''' </summary>
  Public Overridable Property s_UtilizarConfigRETVenda_mpprj As String
    Get
      If Me.IsColumnNull("UtilizarConfigRETVenda_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetBooleanAsString(Me.GetField(Me.fields.UtilizarConfigRETVenda_mpprj, "UtilizarConfigRETVenda_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("UtilizarConfigRETVenda_mpprj")
      Else
        Me.UtilizarConfigRETVenda_mpprj = Me.SetBooleanAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Short column converted with the same helpers as s_Empresa_mpprj.
  ''' </summary>
  Public Overridable Property s_NumRet_mpprj As String
    Get
      If Me.IsColumnNull("NumRet_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetShortAsString(Me.GetField(Me.fields.NumRet_mpprj, "NumRet_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("NumRet_mpprj")
      Else
        Me.NumRet_mpprj = Me.SetShortAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Boolean wrapper for NaoConsiderarUnidadeFracaoIdealZerada_mpprj.
  ''' </summary>
  Public Overridable Property s_NaoConsiderarUnidadeFracaoIdealZerada_mpprj As String
    Get
      If Me.IsColumnNull("NaoConsiderarUnidadeFracaoIdealZerada_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetBooleanAsString(Me.GetField(Me.fields.NaoConsiderarUnidadeFracaoIdealZerada_mpprj, "NaoConsiderarUnidadeFracaoIdealZerada_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("NaoConsiderarUnidadeFracaoIdealZerada_mpprj")
      Else
        Me.NaoConsiderarUnidadeFracaoIdealZerada_mpprj = Me.SetBooleanAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Boolean wrapper for AvpAteHabite_mpprj.
  ''' </summary>
  Public Overridable Property s_AvpAteHabite_mpprj As String
    Get
      If Me.IsColumnNull("AvpAteHabite_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetBooleanAsString(Me.GetField(Me.fields.AvpAteHabite_mpprj, "AvpAteHabite_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("AvpAteHabite_mpprj")
      Else
        Me.AvpAteHabite_mpprj = Me.SetBooleanAsString(Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Short-typed like s_NumRet_mpprj, formatted by GetShortAsString.
  ''' </summary>
  Public Overridable Property s_AvpTipoDesc_mpprj As String
    Get
      If Me.IsColumnNull("AvpTipoDesc_mpprj") Then
        Return String.Empty
      Else
        Return Me.GetShortAsString(Me.GetField(Me.fields.AvpTipoDesc_mpprj, "AvpTipoDesc_mpprj"))
      End If
    End Get
    Set(ByVal Value As String)
      If String.Empty = Value Then
        Me.SetColumnNull("AvpTipoDesc_mpprj")
      Else
        ' The converted Short is stored through the typed AvpTipoDesc_mpprj property, the same
        ' final step every s_ setter in this region takes.
        Me.AvpTipoDesc_mpprj = Me.SetShortAsString(Value)
      End If
    End Set
  End Property

#End Region

End Class
