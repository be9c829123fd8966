' Exposes every column of the _Patrimonio entity as a string property, so callers can read and
' write each column as text without dealing with nulls or native column types. Each getter checks
' the column for null and returns String.Empty in that case. Otherwise it reads the field and
' formats it with the GetXAsString helper that matches the column's type. Each setter does the
' reverse: empty text marks the column null, and any other text goes through the matching
' SetXAsString helper and is stored via the typed property that has the same name without the s_
' prefix. The Where and Aggregate properties hand out clause objects that are created on first use
' and bound to this entity.
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _Patrimonio
    Inherits SqlClientEntity

#Region "String Properties"

    ''' <summary>
    ''' All the s_ properties follow this pattern. A null CodIns_Pat column reads as String.Empty
    ''' here, without reaching the field lookup.
    ''' </summary>
    Public Overridable Property s_CodIns_Pat As String
      Get
        ' The literal "CodIns_Pat" appears in IsColumnNull, GetField and SetColumnNull. All three
        ' must name the same column, or the null check and the read or write would act on
        ' different columns.
        If Me.IsColumnNull("CodIns_Pat") Then
          Return String.Empty
        Else
          ' GetField receives both the descriptor from fields and the column name. Its result goes
          ' to GetStringAsString, whose output is the returned text.
          Return Me.GetStringAsString(Me.GetField(Me.fields.CodIns_Pat, "CodIns_Pat"))
        End If
      End Get
      Set
        ' VB's = operator treats Nothing as equal to an empty string, so assigning either "" or
        ' Nothing takes this branch and nulls the column. A single space is not empty and goes to
        ' the helper instead.
        If String.Empty = Value Then
          Me.SetColumnNull("CodIns_Pat")
        Else
          ' The value is stored through the typed CodIns_Pat property rather than written to the
          ' field directly, so whatever that property does on assignment also happens here.
          Me.CodIns_Pat = Me.SetStringAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Round trip example: a null CodPat_Pat reads as "", and writing that "" back stores null
    ''' again. Reading a value and writing it back unchanged therefore keeps a null column null.
    ''' </summary>
    Public Overridable Property s_CodPat_Pat As String
      Get
        If Me.IsColumnNull("CodPat_Pat") Then
          Return String.Empty
        Else
          Return Me.GetStringAsString(Me.GetField(Me.fields.CodPat_Pat, "CodPat_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("CodPat_Pat")
        Else
          Me.CodPat_Pat = Me.SetStringAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Date column. The getter formats with GetDateTimeAsString, and the setter hands the text to
    ''' SetDateTimeAsString, whose result becomes the value of DataAquis_Pat. No format or culture
    ''' is given here, so those helpers alone decide which text is produced and accepted.
    ''' </summary>
    Public Overridable Property s_DataAquis_Pat As String
      Get
        If Me.IsColumnNull("DataAquis_Pat") Then
          Return String.Empty
        Else
          Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataAquis_Pat, "DataAquis_Pat"))
        End If
      End Get
      Set
        ' Only exactly empty text clears the date. A blank-looking value such as " " is passed to
        ' SetDateTimeAsString unchanged, because no trimming happens before the comparison.
        If String.Empty = Value Then
          Me.SetColumnNull("DataAquis_Pat")
        Else
          Me.DataAquis_Pat = Me.SetDateTimeAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Double column read through GetDoubleAsString and written through SetDoubleAsString. The
    ''' decimal separator and number layout come from those helpers, not from this property.
    ''' </summary>
    Public Overridable Property s_PrecoLoc_Pat As String
      Get
        If Me.IsColumnNull("PrecoLoc_Pat") Then
          Return String.Empty
        Else
          Return Me.GetDoubleAsString(Me.GetField(Me.fields.PrecoLoc_Pat, "PrecoLoc_Pat"))
        End If
      End Get
      Set
        ' Empty text makes PrecoLoc_Pat null, which is not the same as zero. Writing "0" takes the
        ' Else branch and stores whatever SetDoubleAsString makes of it.
        If String.Empty = Value Then
          Me.SetColumnNull("PrecoLoc_Pat")
        Else
          Me.PrecoLoc_Pat = Me.SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Plain string column, handled like s_CodIns_Pat: null reads as "", and "" or Nothing writes
    ''' null.
    ''' </summary>
    Public Overridable Property s_CodDeprec_Pat As String
      Get
        If Me.IsColumnNull("CodDeprec_Pat") Then
          Return String.Empty
        Else
          Return Me.GetStringAsString(Me.GetField(Me.fields.CodDeprec_Pat, "CodDeprec_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("CodDeprec_Pat")
        Else
          Me.CodDeprec_Pat = Me.SetStringAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Short column. The getter uses GetShortAsString, and the setter passes the text to
    ''' SetShortAsString without any range or format check of its own.
    ''' </summary>
    Public Overridable Property s_TempoMinLoc_Pat As String
      Get
        If Me.IsColumnNull("TempoMinLoc_Pat") Then
          Return String.Empty
        Else
          Return Me.GetShortAsString(Me.GetField(Me.fields.TempoMinLoc_Pat, "TempoMinLoc_Pat"))
        End If
      End Get
      Set
        ' Clearing TempoMinLoc_Pat with "" stores null rather than zero, so code reading the typed
        ' property must expect a null column, not 0.
        If String.Empty = Value Then
          Me.SetColumnNull("TempoMinLoc_Pat")
        Else
          Me.TempoMinLoc_Pat = Me.SetShortAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Byte column read through GetByteAsString and written through SetByteAsString. As with the
    ''' other numeric columns, "" means null, not zero.
    ''' </summary>
    Public Overridable Property s_Status_Pat As String
      Get
        If Me.IsColumnNull("Status_Pat") Then
          Return String.Empty
        Else
          Return Me.GetByteAsString(Me.GetField(Me.fields.Status_Pat, "Status_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("Status_Pat")
        Else
          Me.Status_Pat = Me.SetByteAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Uses the same byte helpers as s_Status_Pat. Only the column literal and the field descriptor
    ''' differ.
    ''' </summary>
    Public Overridable Property s_Anexos_Pat As String
      Get
        If Me.IsColumnNull("Anexos_Pat") Then
          Return String.Empty
        Else
          Return Me.GetByteAsString(Me.GetField(Me.fields.Anexos_Pat, "Anexos_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("Anexos_Pat")
        Else
          Me.Anexos_Pat = Me.SetByteAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' String column. The getter and setter pass the text through GetStringAsString and
    ''' SetStringAsString unchanged in form.
    ''' </summary>
    Public Overridable Property s_UsrFurt_Pat As String
      Get
        If Me.IsColumnNull("UsrFurt_Pat") Then
          Return String.Empty
        Else
          Return Me.GetStringAsString(Me.GetField(Me.fields.UsrFurt_Pat, "UsrFurt_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("UsrFurt_Pat")
        Else
          Me.UsrFurt_Pat = Me.SetStringAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Date column handled like s_DataAquis_Pat: a null date reads as "", and "" clears it.
    ''' </summary>
    Public Overridable Property s_DataCadFurt_Pat As String
      Get
        If Me.IsColumnNull("DataCadFurt_Pat") Then
          Return String.Empty
        Else
          Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataCadFurt_Pat, "DataCadFurt_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("DataCadFurt_Pat")
        Else
          Me.DataCadFurt_Pat = Me.SetDateTimeAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' String column. There is no length check here, so any limit on the text is left to
    ''' SetStringAsString and the typed ObsFurt_Pat property.
    ''' </summary>
    Public Overridable Property s_ObsFurt_Pat As String
      Get
        If Me.IsColumnNull("ObsFurt_Pat") Then
          Return String.Empty
        Else
          Return Me.GetStringAsString(Me.GetField(Me.fields.ObsFurt_Pat, "ObsFurt_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("ObsFurt_Pat")
        Else
          Me.ObsFurt_Pat = Me.SetStringAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' String column following the same null-to-empty and empty-to-null mapping as s_CodIns_Pat.
    ''' </summary>
    Public Overridable Property s_CodMarca_Pat As String
      Get
        If Me.IsColumnNull("CodMarca_Pat") Then
          Return String.Empty
        Else
          Return Me.GetStringAsString(Me.GetField(Me.fields.CodMarca_Pat, "CodMarca_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("CodMarca_Pat")
        Else
          Me.CodMarca_Pat = Me.SetStringAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' String column. Its literal "CapDep_Pat" must stay identical across the getter and setter
    ''' checks.
    ''' </summary>
    Public Overridable Property s_CapDep_Pat As String
      Get
        If Me.IsColumnNull("CapDep_Pat") Then
          Return String.Empty
        Else
          Return Me.GetStringAsString(Me.GetField(Me.fields.CapDep_Pat, "CapDep_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("CapDep_Pat")
        Else
          Me.CapDep_Pat = Me.SetStringAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Date column. Empty text nulls DataVenda_Pat, and other text goes to SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataVenda_Pat As String
      Get
        If Me.IsColumnNull("DataVenda_Pat") Then
          Return String.Empty
        Else
          Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataVenda_Pat, "DataVenda_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("DataVenda_Pat")
        Else
          Me.DataVenda_Pat = Me.SetDateTimeAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Date column handled exactly like s_DataVenda_Pat, but with its own column literal.
    ''' </summary>
    Public Overridable Property s_DataDescarte_Pat As String
      Get
        If Me.IsColumnNull("DataDescarte_Pat") Then
          Return String.Empty
        Else
          Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataDescarte_Pat, "DataDescarte_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("DataDescarte_Pat")
        Else
          Me.DataDescarte_Pat = Me.SetDateTimeAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' String column using the shared string helpers.
    ''' </summary>
    Public Overridable Property s_UsrVenda_Pat As String
      Get
        If Me.IsColumnNull("UsrVenda_Pat") Then
          Return String.Empty
        Else
          Return Me.GetStringAsString(Me.GetField(Me.fields.UsrVenda_Pat, "UsrVenda_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("UsrVenda_Pat")
        Else
          Me.UsrVenda_Pat = Me.SetStringAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' String column using the shared string helpers, with the same empty and null mapping.
    ''' </summary>
    Public Overridable Property s_UsrDescarte_Pat As String
      Get
        If Me.IsColumnNull("UsrDescarte_Pat") Then
          Return String.Empty
        Else
          Return Me.GetStringAsString(Me.GetField(Me.fields.UsrDescarte_Pat, "UsrDescarte_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("UsrDescarte_Pat")
        Else
          Me.UsrDescarte_Pat = Me.SetStringAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' String column. Assigning Nothing behaves like assigning "" and nulls CodLocArm_Pat.
    ''' </summary>
    Public Overridable Property s_CodLocArm_Pat As String
      Get
        If Me.IsColumnNull("CodLocArm_Pat") Then
          Return String.Empty
        Else
          Return Me.GetStringAsString(Me.GetField(Me.fields.CodLocArm_Pat, "CodLocArm_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("CodLocArm_Pat")
        Else
          Me.CodLocArm_Pat = Me.SetStringAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' String column. Text made only of whitespace is stored as given, not nulled.
    ''' </summary>
    Public Overridable Property s_Complemento_Pat As String
      Get
        If Me.IsColumnNull("Complemento_Pat") Then
          Return String.Empty
        Else
          Return Me.GetStringAsString(Me.GetField(Me.fields.Complemento_Pat, "Complemento_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("Complemento_Pat")
        Else
          Me.Complemento_Pat = Me.SetStringAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' String column using the shared string helpers.
    ''' </summary>
    Public Overridable Property s_CodEstCons_Pat As String
      Get
        If Me.IsColumnNull("CodEstCons_Pat") Then
          Return String.Empty
        Else
          Return Me.GetStringAsString(Me.GetField(Me.fields.CodEstCons_Pat, "CodEstCons_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("CodEstCons_Pat")
        Else
          Me.CodEstCons_Pat = Me.SetStringAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Double column. Like s_PrecoLoc_Pat, "" gives null and "0" goes to SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_ValPrecoUnit_Pat As String
      Get
        If Me.IsColumnNull("ValPrecoUnit_Pat") Then
          Return String.Empty
        Else
          Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValPrecoUnit_Pat, "ValPrecoUnit_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("ValPrecoUnit_Pat")
        Else
          Me.ValPrecoUnit_Pat = Me.SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' String column using the shared string helpers.
    ''' </summary>
    Public Overridable Property s_CapFinal_Pat As String
      Get
        If Me.IsColumnNull("CapFinal_Pat") Then
          Return String.Empty
        Else
          Return Me.GetStringAsString(Me.GetField(Me.fields.CapFinal_Pat, "CapFinal_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("CapFinal_Pat")
        Else
          Me.CapFinal_Pat = Me.SetStringAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Byte column whose name ends in lowercase _pat, matching fields.IndUtilizacaoBem_pat. Keep
    ''' all three literals written identically to each other.
    ''' </summary>
    Public Overridable Property s_IndUtilizacaoBem_pat As String
      Get
        If Me.IsColumnNull("IndUtilizacaoBem_pat") Then
          Return String.Empty
        Else
          Return Me.GetByteAsString(Me.GetField(Me.fields.IndUtilizacaoBem_pat, "IndUtilizacaoBem_pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("IndUtilizacaoBem_pat")
        Else
          Me.IndUtilizacaoBem_pat = Me.SetByteAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Double column read and written with the double helpers.
    ''' </summary>
    Public Overridable Property s_PrecoLocImprodutivo_Pat As String
      Get
        If Me.IsColumnNull("PrecoLocImprodutivo_Pat") Then
          Return String.Empty
        Else
          Return Me.GetDoubleAsString(Me.GetField(Me.fields.PrecoLocImprodutivo_Pat, "PrecoLocImprodutivo_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("PrecoLocImprodutivo_Pat")
        Else
          Me.PrecoLocImprodutivo_Pat = Me.SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Integer column. The getter uses GetIntegerAsString, and the setter uses SetIntegerAsString,
    ''' with no check on the text in between.
    ''' </summary>
    Public Overridable Property s_NumVen_Pat As String
      Get
        If Me.IsColumnNull("NumVen_Pat") Then
          Return String.Empty
        Else
          Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumVen_Pat, "NumVen_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("NumVen_Pat")
        Else
          Me.NumVen_Pat = Me.SetIntegerAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Double column. Empty text nulls ValorVen_Pat and does not set it to zero.
    ''' </summary>
    Public Overridable Property s_ValorVen_Pat As String
      Get
        If Me.IsColumnNull("ValorVen_Pat") Then
          Return String.Empty
        Else
          Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValorVen_Pat, "ValorVen_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("ValorVen_Pat")
        Else
          Me.ValorVen_Pat = Me.SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Date column handled like the other date properties.
    ''' </summary>
    Public Overridable Property s_DataAlt_Pat As String
      Get
        If Me.IsColumnNull("DataAlt_Pat") Then
          Return String.Empty
        Else
          Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataAlt_Pat, "DataAlt_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("DataAlt_Pat")
        Else
          Me.DataAlt_Pat = Me.SetDateTimeAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' String column using the shared string helpers.
    ''' </summary>
    Public Overridable Property s_UsrAlt_Pat As String
      Get
        If Me.IsColumnNull("UsrAlt_Pat") Then
          Return String.Empty
        Else
          Return Me.GetStringAsString(Me.GetField(Me.fields.UsrAlt_Pat, "UsrAlt_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("UsrAlt_Pat")
        Else
          Me.UsrAlt_Pat = Me.SetStringAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Byte column. Its accepted text is whatever SetByteAsString takes, and "" stores null.
    ''' </summary>
    Public Overridable Property s_AprovDesap_Pat As String
      Get
        If Me.IsColumnNull("AprovDesap_Pat") Then
          Return String.Empty
        Else
          Return Me.GetByteAsString(Me.GetField(Me.fields.AprovDesap_Pat, "AprovDesap_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("AprovDesap_Pat")
        Else
          Me.AprovDesap_Pat = Me.SetByteAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Date column. A null DataAprov_Pat reads as "".
    ''' </summary>
    Public Overridable Property s_DataAprov_Pat As String
      Get
        If Me.IsColumnNull("DataAprov_Pat") Then
          Return String.Empty
        Else
          Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataAprov_Pat, "DataAprov_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("DataAprov_Pat")
        Else
          Me.DataAprov_Pat = Me.SetDateTimeAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' String column using the shared string helpers.
    ''' </summary>
    Public Overridable Property s_UsrAprov_Pat As String
      Get
        If Me.IsColumnNull("UsrAprov_Pat") Then
          Return String.Empty
        Else
          Return Me.GetStringAsString(Me.GetField(Me.fields.UsrAprov_Pat, "UsrAprov_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("UsrAprov_Pat")
        Else
          Me.UsrAprov_Pat = Me.SetStringAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Double column. Peso_Pat, Altura_Pat and Largura_Pat share the same double helper pair.
    ''' </summary>
    Public Overridable Property s_Peso_Pat As String
      Get
        If Me.IsColumnNull("Peso_Pat") Then
          Return String.Empty
        Else
          Return Me.GetDoubleAsString(Me.GetField(Me.fields.Peso_Pat, "Peso_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("Peso_Pat")
        Else
          Me.Peso_Pat = Me.SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Double column handled like s_Peso_Pat.
    ''' </summary>
    Public Overridable Property s_Altura_Pat As String
      Get
        If Me.IsColumnNull("Altura_Pat") Then
          Return String.Empty
        Else
          Return Me.GetDoubleAsString(Me.GetField(Me.fields.Altura_Pat, "Altura_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("Altura_Pat")
        Else
          Me.Altura_Pat = Me.SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Double column handled like s_Peso_Pat.
    ''' </summary>
    Public Overridable Property s_Largura_Pat As String
      Get
        If Me.IsColumnNull("Largura_Pat") Then
          Return String.Empty
        Else
          Return Me.GetDoubleAsString(Me.GetField(Me.fields.Largura_Pat, "Largura_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("Largura_Pat")
        Else
          Me.Largura_Pat = Me.SetDoubleAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Boolean column read through GetBooleanAsString and written through SetBooleanAsString. Which
    ''' true and false spellings are accepted is decided by that helper.
    ''' </summary>
    Public Overridable Property s_Depreciar_Pat As String
      Get
        If Me.IsColumnNull("Depreciar_Pat") Then
          Return String.Empty
        Else
          Return Me.GetBooleanAsString(Me.GetField(Me.fields.Depreciar_Pat, "Depreciar_Pat"))
        End If
      End Get
      Set
        ' Because "" stores null, Depreciar_Pat can hold three states through this property: null,
        ' true and false.
        If String.Empty = Value Then
          Me.SetColumnNull("Depreciar_Pat")
        Else
          Me.Depreciar_Pat = Me.SetBooleanAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Short column read and written with the short helpers, like s_TempoMinLoc_Pat.
    ''' </summary>
    Public Overridable Property s_NumMscPlc_Pat As String
      Get
        If Me.IsColumnNull("NumMscPlc_Pat") Then
          Return String.Empty
        Else
          Return Me.GetShortAsString(Me.GetField(Me.fields.NumMscPlc_Pat, "NumMscPlc_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("NumMscPlc_Pat")
        Else
          Me.NumMscPlc_Pat = Me.SetShortAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Short column. Empty text nulls AnoPlc_Pat instead of storing zero.
    ''' </summary>
    Public Overridable Property s_AnoPlc_Pat As String
      Get
        If Me.IsColumnNull("AnoPlc_Pat") Then
          Return String.Empty
        Else
          Return Me.GetShortAsString(Me.GetField(Me.fields.AnoPlc_Pat, "AnoPlc_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("AnoPlc_Pat")
        Else
          Me.AnoPlc_Pat = Me.SetShortAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' String column using the shared string helpers.
    ''' </summary>
    Public Overridable Property s_ContaPlc_Pat As String
      Get
        If Me.IsColumnNull("ContaPlc_Pat") Then
          Return String.Empty
        Else
          Return Me.GetStringAsString(Me.GetField(Me.fields.ContaPlc_Pat, "ContaPlc_Pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("ContaPlc_Pat")
        Else
          Me.ContaPlc_Pat = Me.SetStringAsString(Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Boolean column whose name ends in lowercase _pat. Like s_Depreciar_Pat, it maps "" to null
    ''' rather than False.
    ''' </summary>
    Public Overridable Property s_ItemEssencial_pat As String
      Get
        If Me.IsColumnNull("ItemEssencial_pat") Then
          Return String.Empty
        Else
          Return Me.GetBooleanAsString(Me.GetField(Me.fields.ItemEssencial_pat, "ItemEssencial_pat"))
        End If
      End Get
      Set
        If String.Empty = Value Then
          Me.SetColumnNull("ItemEssencial_pat")
        Else
          Me.ItemEssencial_pat = Me.SetBooleanAsString(Value)
        End If
      End Set
    End Property

#End Region

#Region "Where Clause"

    ''' <summary>
    ''' Returns one WhereClause per entity, created on first read. Later reads return the instance
    ''' cached in _whereClause, so anything added to it stays in place between reads.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                ' Passes Me, which binds the clause to this entity instance.
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property

#End Region

#Region "Aggregate Clause"

    ''' <summary>
    ''' Works like Where: an AggregateClause is created on first read, kept in _aggregateClause, and
    ''' that same object is returned while the field stays set.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                ' Passes Me, so the aggregate clause is bound to this entity, as the where clause
                ' is.
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property

#End Region


End Class
