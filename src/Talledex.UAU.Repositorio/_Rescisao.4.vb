' Presents the columns of one entity row as string properties, each prefixed s_ and sitting on top
' of a typed property of the same name without the prefix. Every getter first asks the base entity
' whether the named column is null and returns an empty string if so. Otherwise it reads the value
' through GetField, passing both the fields member and the column name, and formats it with a
' type-specific GetXxxAsString helper. Every setter does the reverse: an empty string marks the
' column null through SetColumnNull, and any other text is parsed by the matching SetXxxAsString
' helper and assigned to the typed property. The empty string therefore stands for database null
' in both directions, so writing "" and reading it back leaves the column null rather than storing
' a value.
Partial Public MustInherit Class _Rescisao
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' The literal "PagaMedia_Res" appears three times here: in the null check, in GetField and in
    ''' SetColumnNull. All three must name the same column as the fields member, or the null test
    ''' and the read would look at different columns.
    ''' </summary>
    Public Overridable Property s_PagaMedia_Res() As String
        Get
            ' GetField and GetBooleanAsString are reached only when the column holds a value, so
            ' the formatter is never handed a null column by this getter.
            If Me.IsColumnNull("PagaMedia_Res") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(Me.fields.PagaMedia_Res, "PagaMedia_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's = on strings treats Nothing as equal to String.Empty, so assigning Nothing also
            ' nulls the column. Only non-empty text, even a single space, reaches the parser.
            If String.Empty = Value Then
                Me.SetColumnNull("PagaMedia_Res")
            Else
                ' The parsed value goes through the typed PagaMedia_Res property rather than
                ' straight into storage, so whatever that property's setter does also applies to
                ' text entered here.
                Me.PagaMedia_Res = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This uses the same Boolean pattern as s_PagaMedia_Res. A value survives a write and read
    ''' only if the text GetBooleanAsString produces is text SetBooleanAsString accepts, so those
    ''' two helpers must stay in agreement.
    ''' </summary>
    Public Overridable Property s_TodosMeses_Res() As String
        Get
            If Me.IsColumnNull("TodosMeses_Res") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(Me.fields.TodosMeses_Res, "TodosMeses_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TodosMeses_Res")
            Else
                Me.TodosMeses_Res = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The property is Overridable, so a derived class can replace either accessor. An override
    ''' that drops the IsColumnNull check loses the mapping of null to the empty string.
    ''' </summary>
    Public Overridable Property s_ValeTransSalBase_Res() As String
        Get
            If Me.IsColumnNull("ValeTransSalBase_Res") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(Me.fields.ValeTransSalBase_Res, "ValeTransSalBase_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValeTransSalBase_Res")
            Else
                Me.ValeTransSalBase_Res = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the first Double-backed property. Reads format through GetDoubleAsString and writes
    ''' parse through SetDoubleAsString, so whatever number-format rules apply are set by those
    ''' helpers, not by this property.
    ''' </summary>
    Public Overridable Property s_QtdeDiasTrab_Res() As String
        Get
            If Me.IsColumnNull("QtdeDiasTrab_Res") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.QtdeDiasTrab_Res, "QtdeDiasTrab_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only the exact empty string clears the column. Any other input, valid or not, is
            ' passed to SetDoubleAsString.
            If String.Empty = Value Then
                Me.SetColumnNull("QtdeDiasTrab_Res")
            Else
                ' Zero is a value, not null. "0" passes the empty-string test and is stored, so to
                ' clear the count the caller must assign "" instead.
                Me.QtdeDiasTrab_Res = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Blank and zero are distinct states here: an unset amount reads back as "", while a stored 0
    ''' reads back as whatever GetDoubleAsString renders for zero.
    ''' </summary>
    Public Overridable Property s_ValorProvento_Res() As String
        Get
            If Me.IsColumnNull("ValorProvento_Res") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.ValorProvento_Res, "ValorProvento_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorProvento_Res")
            Else
                Me.ValorProvento_Res = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The discount amount follows the Double pattern, and its clearing step touches only the
    ''' ValorDesconto_Res column.
    ''' </summary>
    Public Overridable Property s_ValorDesconto_Res() As String
        Get
            If Me.IsColumnNull("ValorDesconto_Res") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.ValorDesconto_Res, "ValorDesconto_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorDesconto_Res")
            Else
                Me.ValorDesconto_Res = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column is stored on its own. Nothing in this property derives it from
    ''' s_ValorProvento_Res and s_ValorDesconto_Res, so setting those does not change it.
    ''' </summary>
    Public Overridable Property s_ValorLiquido_Res() As String
        Get
            If Me.IsColumnNull("ValorLiquido_Res") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.ValorLiquido_Res, "ValorLiquido_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorLiquido_Res")
            Else
                Me.ValorLiquido_Res = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Double pattern is used again. A read on a null column returns "" before any conversion,
    ''' so callers that parse the result must handle the empty string themselves.
    ''' </summary>
    Public Overridable Property s_ValorFGTS_Res() As String
        Get
            If Me.IsColumnNull("ValorFGTS_Res") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.ValorFGTS_Res, "ValorFGTS_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorFGTS_Res")
            Else
                Me.ValorFGTS_Res = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning through this string form and through the typed ValorTribINSS_Res property reach
    ''' the same column, because the setter forwards to the typed property.
    ''' </summary>
    Public Overridable Property s_ValorTribINSS_Res() As String
        Get
            If Me.IsColumnNull("ValorTribINSS_Res") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.ValorTribINSS_Res, "ValorTribINSS_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorTribINSS_Res")
            Else
                Me.ValorTribINSS_Res = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed. The getter's GetField call passes both the fields member and the column name,
    ''' and both refer to ValorTribFGTS_Res.
    ''' </summary>
    Public Overridable Property s_ValorTribFGTS_Res() As String
        Get
            If Me.IsColumnNull("ValorTribFGTS_Res") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.ValorTribFGTS_Res, "ValorTribFGTS_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorTribFGTS_Res")
            Else
                Me.ValorTribFGTS_Res = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The name passed to IsColumnNull must match the one passed to SetColumnNull. Otherwise
    ''' clearing would mark one column null while reads keep testing another.
    ''' </summary>
    Public Overridable Property s_ValorTribIRRF_Res() As String
        Get
            If Me.IsColumnNull("ValorTribIRRF_Res") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.ValorTribIRRF_Res, "ValorTribIRRF_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorTribIRRF_Res")
            Else
                Me.ValorTribIRRF_Res = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Example: assigning " " (one space) is not equal to String.Empty, so it is handed to
    ''' SetDoubleAsString instead of clearing the column. Trim the input first if blanks should mean
    ''' null.
    ''' </summary>
    Public Overridable Property s_QtdeFaltas_Res() As String
        Get
            If Me.IsColumnNull("QtdeFaltas_Res") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.QtdeFaltas_Res, "QtdeFaltas_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("QtdeFaltas_Res")
            Else
                Me.QtdeFaltas_Res = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The rate is held as a Double like the amounts. This property applies no range check, so the
    ''' stored scale is whatever the caller supplies.
    ''' </summary>
    Public Overridable Property s_PorcAliqIRRF_Res() As String
        Get
            If Me.IsColumnNull("PorcAliqIRRF_Res") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.PorcAliqIRRF_Res, "PorcAliqIRRF_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcAliqIRRF_Res")
            Else
                Me.PorcAliqIRRF_Res = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed. An empty read means the column is null, not that the count is zero.
    ''' </summary>
    Public Overridable Property s_QtdeHoraExt_Res() As String
        Get
            If Me.IsColumnNull("QtdeHoraExt_Res") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.QtdeHoraExt_Res, "QtdeHoraExt_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("QtdeHoraExt_Res")
            Else
                Me.QtdeHoraExt_Res = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the first Byte-backed property. Text goes through SetByteAsString, so any limit on
    ''' size or sign comes from that helper and the typed property, not from the empty-string test
    ''' here.
    ''' </summary>
    Public Overridable Property s_QtdeMesDecTerc_Res() As String
        Get
            If Me.IsColumnNull("QtdeMesDecTerc_Res") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.QtdeMesDecTerc_Res, "QtdeMesDecTerc_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("QtdeMesDecTerc_Res")
            Else
                ' Conversion happens before assignment, so whatever SetByteAsString does with text
                ' it cannot parse happens before the typed property is touched.
                Me.QtdeMesDecTerc_Res = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed like s_QtdeMesDecTerc_Res, and it is read through GetByteAsString in the same
    ''' way.
    ''' </summary>
    Public Overridable Property s_QtdeMesesFerias_Res() As String
        Get
            If Me.IsColumnNull("QtdeMesesFerias_Res") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.QtdeMesesFerias_Res, "QtdeMesesFerias_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("QtdeMesesFerias_Res")
            Else
                Me.QtdeMesesFerias_Res = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed. The property only moves and converts the stored value; it does not compute it
    ''' from other columns.
    ''' </summary>
    Public Overridable Property s_ValorBaseFerias_Res() As String
        Get
            If Me.IsColumnNull("ValorBaseFerias_Res") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.ValorBaseFerias_Res, "ValorBaseFerias_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorBaseFerias_Res")
            Else
                Me.ValorBaseFerias_Res = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Double pattern again. A null column and an empty assignment map onto each other as in
    ''' every other s_ property.
    ''' </summary>
    Public Overridable Property s_ValorBaseDecTerc_Res() As String
        Get
            If Me.IsColumnNull("ValorBaseDecTerc_Res") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.ValorBaseDecTerc_Res, "ValorBaseDecTerc_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorBaseDecTerc_Res")
            Else
                Me.ValorBaseDecTerc_Res = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed. This is a separate column from ValorTribFGTSDecTerc_Res, even though the two
    ''' names are close.
    ''' </summary>
    Public Overridable Property s_ValorFGTSDecTerc_Res() As String
        Get
            If Me.IsColumnNull("ValorFGTSDecTerc_Res") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.ValorFGTSDecTerc_Res, "ValorFGTSDecTerc_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorFGTSDecTerc_Res")
            Else
                Me.ValorFGTSDecTerc_Res = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean-backed, so it has three states through this property: the two Boolean renderings of
    ''' GetBooleanAsString and "" for null.
    ''' </summary>
    Public Overridable Property s_Complementar_Res() As String
        Get
            If Me.IsColumnNull("Complementar_Res") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(Me.fields.Complementar_Res, "Complementar_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Complementar_Res")
            Else
                Me.Complementar_Res = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer-backed. The related EmpresaProc_Res column uses the Short helpers and ObraProc_Res
    ''' uses the String helpers, so these three columns each parse differently.
    ''' </summary>
    Public Overridable Property s_NumProc_Res() As String
        Get
            If Me.IsColumnNull("NumProc_Res") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(Me.fields.NumProc_Res, "NumProc_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumProc_Res")
            Else
                Me.NumProc_Res = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed, and it is cleared and read the same way as the other amounts in this class.
    ''' </summary>
    Public Overridable Property s_ValorIndenizacaoAviso_Res() As String
        Get
            If Me.IsColumnNull("ValorIndenizacaoAviso_Res") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.ValorIndenizacaoAviso_Res, "ValorIndenizacaoAviso_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorIndenizacaoAviso_Res")
            Else
                Me.ValorIndenizacaoAviso_Res = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For String-backed columns the empty string cannot be stored as a value. Assigning "" nulls
    ''' the column and a null column reads back as "", so "" and null cannot be told apart through
    ''' this property.
    ''' </summary>
    Public Overridable Property s_TipoRes_Res() As String
        Get
            If Me.IsColumnNull("TipoRes_Res") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.TipoRes_Res, "TipoRes_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoRes_Res")
            Else
                ' Text is still routed through SetStringAsString before assignment, keeping the
                ' string columns on the same conversion path as the others.
                Me.TipoRes_Res = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed, with the same rule as s_TipoRes_Res: blank input clears the column rather
    ''' than storing an empty string.
    ''' </summary>
    Public Overridable Property s_UsrCad_Res() As String
        Get
            If Me.IsColumnNull("UsrCad_Res") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.UsrCad_Res, "UsrCad_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrCad_Res")
            Else
                Me.UsrCad_Res = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the first DateTime-backed property. The accepted input text and the output text are
    ''' both fixed by SetDateTimeAsString and GetDateTimeAsString, so changing one without the other
    ''' breaks a write followed by a read.
    ''' </summary>
    Public Overridable Property s_DataCad_Res() As String
        Get
            If Me.IsColumnNull("DataCad_Res") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(Me.fields.DataCad_Res, "DataCad_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataCad_Res")
            Else
                Me.DataCad_Res = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed, like s_PorcAliqIRRF_Res, with no range check here.
    ''' </summary>
    Public Overridable Property s_PorcAliqInss_Res() As String
        Get
            If Me.IsColumnNull("PorcAliqInss_Res") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.PorcAliqInss_Res, "PorcAliqInss_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcAliqInss_Res")
            Else
                Me.PorcAliqInss_Res = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed. This column is distinct from ValorFGTSDecTerc_Res and ValorTribFGTS_Res, and
    ''' each is cleared on its own.
    ''' </summary>
    Public Overridable Property s_ValorTribFGTSDecTerc_Res() As String
        Get
            If Me.IsColumnNull("ValorTribFGTSDecTerc_Res") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.ValorTribFGTSDecTerc_Res, "ValorTribFGTSDecTerc_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorTribFGTSDecTerc_Res")
            Else
                Me.ValorTribFGTSDecTerc_Res = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean-backed. Clearing it with "" leaves the column null rather than setting it to a false
    ''' value.
    ''' </summary>
    Public Overridable Property s_PagarFGTSSefip_Res() As String
        Get
            If Me.IsColumnNull("PagarFGTSSefip_Res") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(Me.fields.PagarFGTSSefip_Res, "PagarFGTSSefip_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PagarFGTSSefip_Res")
            Else
                Me.PagarFGTSSefip_Res = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed. A read on a null column yields "" before GetField is called.
    ''' </summary>
    Public Overridable Property s_ValorSalFamilia_Res() As String
        Get
            If Me.IsColumnNull("ValorSalFamilia_Res") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.ValorSalFamilia_Res, "ValorSalFamilia_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorSalFamilia_Res")
            Else
                Me.ValorSalFamilia_Res = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed like the other Tipo columns that use GetByteAsString. By contrast, TipoRes_Res
    ''' is String-backed and accepts text rather than a number.
    ''' </summary>
    Public Overridable Property s_TipoResContrato_Res() As String
        Get
            If Me.IsColumnNull("TipoResContrato_Res") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.TipoResContrato_Res, "TipoResContrato_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoResContrato_Res")
            Else
                Me.TipoResContrato_Res = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed. Like UsrCad_Res, it cannot hold an empty string, because "" means null on
    ''' write.
    ''' </summary>
    Public Overridable Property s_UsrGerGrrf_Res() As String
        Get
            If Me.IsColumnNull("UsrGerGrrf_Res") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.UsrGerGrrf_Res, "UsrGerGrrf_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrGerGrrf_Res")
            Else
                Me.UsrGerGrrf_Res = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime-backed, on the same conversion pair as s_DataCad_Res, so both date columns use one
    ''' text format.
    ''' </summary>
    Public Overridable Property s_DataGerGrrf_Res() As String
        Get
            If Me.IsColumnNull("DataGerGrrf_Res") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(Me.fields.DataGerGrrf_Res, "DataGerGrrf_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataGerGrrf_Res")
            Else
                Me.DataGerGrrf_Res = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the only Short-backed property here, so it is converted through GetShortAsString and
    ''' SetShortAsString rather than the Integer helpers used by s_NumProc_Res.
    ''' </summary>
    Public Overridable Property s_EmpresaProc_Res() As String
        Get
            If Me.IsColumnNull("EmpresaProc_Res") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(Me.fields.EmpresaProc_Res, "EmpresaProc_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("EmpresaProc_Res")
            Else
                Me.EmpresaProc_Res = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed, even though the related EmpresaProc_Res and NumProc_Res columns are numeric.
    ''' </summary>
    Public Overridable Property s_ObraProc_Res() As String
        Get
            If Me.IsColumnNull("ObraProc_Res") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.ObraProc_Res, "ObraProc_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ObraProc_Res")
            Else
                Me.ObraProc_Res = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime-backed. An empty read means no date is stored; it does not stand for a default
    ''' date.
    ''' </summary>
    Public Overridable Property s_DataInicAviso_Res() As String
        Get
            If Me.IsColumnNull("DataInicAviso_Res") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(Me.fields.DataInicAviso_Res, "DataInicAviso_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataInicAviso_Res")
            Else
                Me.DataInicAviso_Res = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed, and stored separately from s_QtdeRemuneracao_Res.
    ''' </summary>
    Public Overridable Property s_ValorRemuneracao_Res() As String
        Get
            If Me.IsColumnNull("ValorRemuneracao_Res") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.ValorRemuneracao_Res, "ValorRemuneracao_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorRemuneracao_Res")
            Else
                Me.ValorRemuneracao_Res = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This quantity is Double-backed, like the other Qtde columns except the two Byte-backed month
    ''' counts.
    ''' </summary>
    Public Overridable Property s_QtdeRemuneracao_Res() As String
        Get
            If Me.IsColumnNull("QtdeRemuneracao_Res") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.QtdeRemuneracao_Res, "QtdeRemuneracao_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("QtdeRemuneracao_Res")
            Else
                Me.QtdeRemuneracao_Res = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime-backed. As with the other date columns, assigning "" nulls the column instead of
    ''' parsing a date.
    ''' </summary>
    Public Overridable Property s_DataPgto_Res() As String
        Get
            If Me.IsColumnNull("DataPgto_Res") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(Me.fields.DataPgto_Res, "DataPgto_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataPgto_Res")
            Else
                Me.DataPgto_Res = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed. As with every property in this class, the setter's empty-string test runs
    ''' before any conversion.
    ''' </summary>
    Public Overridable Property s_TipoSaldoSalario_Res() As String
        Get
            If Me.IsColumnNull("TipoSaldoSalario_Res") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.TipoSaldoSalario_Res, "TipoSaldoSalario_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoSaldoSalario_Res")
            Else
                Me.TipoSaldoSalario_Res = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This last property is Byte-backed and uses the same null-to-empty mapping in both
    ''' directions.
    ''' </summary>
    Public Overridable Property s_TipoCalculoFalta_Res() As String
        Get
            If Me.IsColumnNull("TipoCalculoFalta_Res") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.TipoCalculoFalta_Res, "TipoCalculoFalta_Res"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoCalculoFalta_Res")
            Else
                Me.TipoCalculoFalta_Res = SetByteAsString(Value)
            End If
        End Set
    End Property

End Class
