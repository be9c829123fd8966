' Maps the columns of a monthly calculation record onto properties of an abstract SQL entity,
' reading and writing the current row through the base class accessors. Five typed Double or Byte
' properties pass a fields entry and the column name to GetField, then hand the result to a typed
' getter or setter. The s_ properties are string views of further columns. On a read, each checks
' IsColumnNull by column name and returns String.Empty for null; otherwise it formats the typed
' value. On a write, each nulls the column for an empty string; otherwise it converts the text and
' assigns it through the matching typed property, so empty string and null map onto each other
' both ways.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CalculoMes
    Inherits SqlClientEntity


#Region "Properties ( BaseBrutaIRRF_CalM )"

    ''' <summary>
    ''' Plain Double view with no IsColumnNull check, unlike the s_ properties, so what a null
    ''' column reads as is decided by GetDouble, not here.
    ''' </summary>
    Public Overridable Property BaseBrutaIRRF_CalM() As Double
        Get
            ' The fields entry and the literal column name travel together into GetField; the
            ' setter passes the same pair, so a rename must change both places or reads and writes
            ' would address different fields.
            Return MyBase.GetDouble(MyBase.GetField(fields.BaseBrutaIRRF_CalM, "BaseBrutaIRRF_CalM"))
        End Get
        Set(ByVal value As Double)
            ' Writes go straight to SetDouble with no empty or null handling; a caller that needs
            ' to clear this column has no string wrapper for it in this part of the class.
            MyBase.SetDouble(MyBase.GetField(fields.BaseBrutaIRRF_CalM, "BaseBrutaIRRF_CalM"), value)
        End Set
    End Property

#End Region

#Region "Properties ( VlrDedIRRFPensao_CalM )"

    ''' <summary>
    ''' Same typed Double pattern as BaseBrutaIRRF_CalM, for the VlrDedIRRFPensao_CalM column.
    ''' </summary>
    Public Overridable Property VlrDedIRRFPensao_CalM() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.VlrDedIRRFPensao_CalM, "VlrDedIRRFPensao_CalM"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.VlrDedIRRFPensao_CalM, "VlrDedIRRFPensao_CalM"), value)
        End Set
    End Property

#End Region

#Region "Properties ( IndicaCalculoIRRF_CalM )"

    ''' <summary>
    ''' The property type is Byte, so any value a caller assigns must already fit 0 to 255 before it
    ''' reaches SetByte.
    ''' </summary>
    Public Overridable Property IndicaCalculoIRRF_CalM() As Byte
        Get
            ' Read path pairs GetField with GetByte, matching the SetByte call in the setter so
            ' the value keeps its Byte width both ways.
            Return MyBase.GetByte(MyBase.GetField(fields.IndicaCalculoIRRF_CalM, "IndicaCalculoIRRF_CalM"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.IndicaCalculoIRRF_CalM, "IndicaCalculoIRRF_CalM"), value)
        End Set
    End Property

#End Region

#Region "Properties ( BaseBrutaIRRFDifFerias_CalM )"

    ''' <summary>
    ''' Typed Double accessor for BaseBrutaIRRFDifFerias_CalM, built the same way as
    ''' BaseBrutaIRRF_CalM but bound to its own fields entry and name.
    ''' </summary>
    Public Overridable Property BaseBrutaIRRFDifFerias_CalM() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.BaseBrutaIRRFDifFerias_CalM, "BaseBrutaIRRFDifFerias_CalM"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.BaseBrutaIRRFDifFerias_CalM, "BaseBrutaIRRFDifFerias_CalM"), value)
        End Set
    End Property

#End Region

#Region "Properties ( VlrDedIRRFPensaoDifFerias_CalM )"

    ''' <summary>
    ''' Typed Double accessor for VlrDedIRRFPensaoDifFerias_CalM; like the other four above, it has
    ''' no s_ string counterpart in this part of the class.
    ''' </summary>
    Public Overridable Property VlrDedIRRFPensaoDifFerias_CalM() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.VlrDedIRRFPensaoDifFerias_CalM, "VlrDedIRRFPensaoDifFerias_CalM"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.VlrDedIRRFPensaoDifFerias_CalM, "VlrDedIRRFPensaoDifFerias_CalM"), value)
        End Set
    End Property

#End Region

#Region "Norm Properties"

    ''' <summary>
    ''' String view of the integer column NumCapRH_CalM. Worked case: assigning "" calls
    ''' SetColumnNull, and a later read sees the null and returns "" again, so the empty string
    ''' round-trips as database null.
    ''' </summary>
    Public Overridable Property s_NumCapRH_CalM() As String
        Get
            ' The null check comes first so that GetIntegerAsString is only reached for a column
            ' that holds a value.
            If MyBase.IsColumnNull("NumCapRH_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_CalM, "NumCapRH_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also nulls the column, while a single space is not empty and goes on to conversion.
            If String.Empty = value Then
                MyBase.SetColumnNull("NumCapRH_CalM")
            Else
                ' The converted value is written through the typed NumCapRH_CalM property, so any
                ' logic in that property's setter also runs for string writes.
                Me.NumCapRH_CalM = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date column exposed as text; the getter formats with GetDateTimeAsString and the setter
    ''' parses with SetDateTimeAsString, the same pairing used by s_DataCad_CalM.
    ''' </summary>
    Public Overridable Property s_DataFolha_CalM() As String
        Get
            If MyBase.IsColumnNull("DataFolha_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFolha_CalM, "DataFolha_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            ' An empty string clears DataFolha_CalM to null rather than trying to turn "" into a
            ' date.
            If String.Empty = value Then
                MyBase.SetColumnNull("DataFolha_CalM")
            Else
                Me.DataFolha_CalM = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column NumFunc_CalM as text, using the same Get/SetIntegerAsString pair as
    ''' s_NumCapRH_CalM and s_NumProc_CalM.
    ''' </summary>
    Public Overridable Property s_NumFunc_CalM() As String
        Get
            If MyBase.IsColumnNull("NumFunc_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumFunc_CalM, "NumFunc_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumFunc_CalM")
            Else
                ' Non-empty text is handed to SetIntegerAsString and the result is stored through
                ' the typed NumFunc_CalM property.
                Me.NumFunc_CalM = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double column QtdeHora_CalM as text; null reads as "" and "" writes null, so a blank input
    ''' box can clear the value.
    ''' </summary>
    Public Overridable Property s_QtdeHora_CalM() As String
        Get
            If MyBase.IsColumnNull("QtdeHora_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeHora_CalM, "QtdeHora_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("QtdeHora_CalM")
            Else
                ' Only reached for non-empty text; the Double produced by SetDoubleAsString is
                ' assigned through QtdeHora_CalM.
                Me.QtdeHora_CalM = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of ValorProvento_CalM, following the Double pattern: IsColumnNull by name on
    ''' read, SetColumnNull on empty write.
    ''' </summary>
    Public Overridable Property s_ValorProvento_CalM() As String
        Get
            If MyBase.IsColumnNull("ValorProvento_CalM") Then
                Return String.Empty
            Else
                ' Formatting is delegated to GetDoubleAsString, so the text shape of the number
                ' comes from the base class, not from this property.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorProvento_CalM, "ValorProvento_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValorProvento_CalM")
            Else
                Me.ValorProvento_CalM = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of ValorDesconto_CalM with the same null and empty rules as the other Double
    ''' columns.
    ''' </summary>
    Public Overridable Property s_ValorDesconto_CalM() As String
        Get
            If MyBase.IsColumnNull("ValorDesconto_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorDesconto_CalM, "ValorDesconto_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValorDesconto_CalM")
            Else
                ' Empty input never reaches this line; everything else is converted and stored
                ' through ValorDesconto_CalM.
                Me.ValorDesconto_CalM = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of ValorLiquido_CalM; reading a null column gives "" rather than a formatted
    ''' zero.
    ''' </summary>
    Public Overridable Property s_ValorLiquido_CalM() As String
        Get
            If MyBase.IsColumnNull("ValorLiquido_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorLiquido_CalM, "ValorLiquido_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValorLiquido_CalM")
            Else
                ' Assigns through the typed ValorLiquido_CalM property after SetDoubleAsString
                ' converts the text.
                Me.ValorLiquido_CalM = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of the Double column ValorFgts_CalM, built on the same read and write steps as
    ''' the other Double wrappers.
    ''' </summary>
    Public Overridable Property s_ValorFgts_CalM() As String
        Get
            If MyBase.IsColumnNull("ValorFgts_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorFgts_CalM, "ValorFgts_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValorFgts_CalM")
            Else
                ' The typed ValorFgts_CalM property receives the converted value, keeping string
                ' and typed writes on one path.
                Me.ValorFgts_CalM = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text access to ValorTribFgts_CalM; null and "" are treated as the same state on both read
    ''' and write.
    ''' </summary>
    Public Overridable Property s_ValorTribFgts_CalM() As String
        Get
            If MyBase.IsColumnNull("ValorTribFgts_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribFgts_CalM, "ValorTribFgts_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValorTribFgts_CalM")
            Else
                Me.ValorTribFgts_CalM = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text access to ValorTribInss_CalM with the shared Double conversion pair.
    ''' </summary>
    Public Overridable Property s_ValorTribInss_CalM() As String
        Get
            If MyBase.IsColumnNull("ValorTribInss_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribInss_CalM, "ValorTribInss_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValorTribInss_CalM")
            Else
                Me.ValorTribInss_CalM = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text access to ValorTribIrrf_CalM; the column name literal is used both for the null test
    ''' and for GetField, so both must name the same column.
    ''' </summary>
    Public Overridable Property s_ValorTribIrrf_CalM() As String
        Get
            If MyBase.IsColumnNull("ValorTribIrrf_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribIrrf_CalM, "ValorTribIrrf_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValorTribIrrf_CalM")
            Else
                Me.ValorTribIrrf_CalM = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text access to ValorTribIrrfF_CalM, a separate column from ValorTribIrrf_CalM with its own
    ''' fields entry.
    ''' </summary>
    Public Overridable Property s_ValorTribIrrfF_CalM() As String
        Get
            If MyBase.IsColumnNull("ValorTribIrrfF_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribIrrfF_CalM, "ValorTribIrrfF_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValorTribIrrfF_CalM")
            Else
                Me.ValorTribIrrfF_CalM = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text access to ValorTribInssF_CalM following the Double wrapper pattern.
    ''' </summary>
    Public Overridable Property s_ValorTribInssF_CalM() As String
        Get
            If MyBase.IsColumnNull("ValorTribInssF_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribInssF_CalM, "ValorTribInssF_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValorTribInssF_CalM")
            Else
                Me.ValorTribInssF_CalM = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text access to ValorTribInssD_CalM; a blank assignment nulls the column rather than storing
    ''' zero.
    ''' </summary>
    Public Overridable Property s_ValorTribInssD_CalM() As String
        Get
            If MyBase.IsColumnNull("ValorTribInssD_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribInssD_CalM, "ValorTribInssD_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValorTribInssD_CalM")
            Else
                Me.ValorTribInssD_CalM = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text access to ValorTribIrrfD_CalM, converting through GetDoubleAsString and
    ''' SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_ValorTribIrrfD_CalM() As String
        Get
            If MyBase.IsColumnNull("ValorTribIrrfD_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribIrrfD_CalM, "ValorTribIrrfD_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValorTribIrrfD_CalM")
            Else
                Me.ValorTribIrrfD_CalM = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text access to ValorTribFgtsD_CalM; like every s_ property here, it reads "" for a null
    ''' column.
    ''' </summary>
    Public Overridable Property s_ValorTribFgtsD_CalM() As String
        Get
            If MyBase.IsColumnNull("ValorTribFgtsD_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribFgtsD_CalM, "ValorTribFgtsD_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValorTribFgtsD_CalM")
            Else
                Me.ValorTribFgtsD_CalM = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Wraps the string column CodSitF_CalM. Because "" is taken to mean null, an empty code cannot
    ''' be stored as an empty string through this property, only as null.
    ''' </summary>
    Public Overridable Property s_CodSitF_CalM() As String
        Get
            If MyBase.IsColumnNull("CodSitF_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodSitF_CalM, "CodSitF_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CodSitF_CalM")
            Else
                ' Non-empty text passes through SetStringAsString before being assigned to the
                ' typed CodSitF_CalM property.
                Me.CodSitF_CalM = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Wraps the Byte column NumCotaSalFam_CalM as text, using the Get/SetByteAsString pair.
    ''' </summary>
    Public Overridable Property s_NumCotaSalFam_CalM() As String
        Get
            If MyBase.IsColumnNull("NumCotaSalFam_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.NumCotaSalFam_CalM, "NumCotaSalFam_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumCotaSalFam_CalM")
            Else
                ' The converted value from SetByteAsString is stored through NumCotaSalFam_CalM.
                Me.NumCotaSalFam_CalM = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' NumFalta_CalM is handled as a Double here, so its text goes through the Double converters
    ''' rather than the integer ones.
    ''' </summary>
    Public Overridable Property s_NumFalta_CalM() As String
        Get
            If MyBase.IsColumnNull("NumFalta_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.NumFalta_CalM, "NumFalta_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumFalta_CalM")
            Else
                Me.NumFalta_CalM = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of PorcAliqIrrf_CalM; the value is read and written as a Double with no range
    ''' check in this property.
    ''' </summary>
    Public Overridable Property s_PorcAliqIrrf_CalM() As String
        Get
            If MyBase.IsColumnNull("PorcAliqIrrf_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcAliqIrrf_CalM, "PorcAliqIrrf_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("PorcAliqIrrf_CalM")
            Else
                Me.PorcAliqIrrf_CalM = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of ValorDepIrrf_CalM using the shared Double wrapper steps.
    ''' </summary>
    Public Overridable Property s_ValorDepIrrf_CalM() As String
        Get
            If MyBase.IsColumnNull("ValorDepIrrf_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorDepIrrf_CalM, "ValorDepIrrf_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValorDepIrrf_CalM")
            Else
                Me.ValorDepIrrf_CalM = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of ValorDespMedIrrf_CalM; null reads as "" and "" writes null.
    ''' </summary>
    Public Overridable Property s_ValorDespMedIrrf_CalM() As String
        Get
            If MyBase.IsColumnNull("ValorDespMedIrrf_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorDespMedIrrf_CalM, "ValorDespMedIrrf_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValorDespMedIrrf_CalM")
            Else
                Me.ValorDespMedIrrf_CalM = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' QtdeHExtra_CalM is exposed as Double text, in the same way as QtdeHora_CalM.
    ''' </summary>
    Public Overridable Property s_QtdeHExtra_CalM() As String
        Get
            If MyBase.IsColumnNull("QtdeHExtra_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeHExtra_CalM, "QtdeHExtra_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("QtdeHExtra_CalM")
            Else
                Me.QtdeHExtra_CalM = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of ValorRemuneracao_CalM, a Double column.
    ''' </summary>
    Public Overridable Property s_ValorRemuneracao_CalM() As String
        Get
            If MyBase.IsColumnNull("ValorRemuneracao_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorRemuneracao_CalM, "ValorRemuneracao_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValorRemuneracao_CalM")
            Else
                Me.ValorRemuneracao_CalM = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Wraps the string column UsrCad_CalM; as with CodSitF_CalM, an empty value is stored as null.
    ''' </summary>
    Public Overridable Property s_UsrCad_CalM() As String
        Get
            If MyBase.IsColumnNull("UsrCad_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_CalM, "UsrCad_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("UsrCad_CalM")
            Else
                Me.UsrCad_CalM = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date column DataCad_CalM as text, converted with the DateTime pair like s_DataFolha_CalM.
    ''' </summary>
    Public Overridable Property s_DataCad_CalM() As String
        Get
            If MyBase.IsColumnNull("DataCad_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_CalM, "DataCad_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("DataCad_CalM")
            Else
                ' Only non-empty text reaches SetDateTimeAsString; its result is assigned through
                ' DataCad_CalM.
                Me.DataCad_CalM = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empresa_CalM is a Short column, so it uses GetShortAsString and SetShortAsString rather than
    ''' the integer pair.
    ''' </summary>
    Public Overridable Property s_Empresa_CalM() As String
        Get
            If MyBase.IsColumnNull("Empresa_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_CalM, "Empresa_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Empresa_CalM")
            Else
                Me.Empresa_CalM = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Wraps the string column Obra_CalM with the empty-equals-null rule.
    ''' </summary>
    Public Overridable Property s_Obra_CalM() As String
        Get
            If MyBase.IsColumnNull("Obra_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_CalM, "Obra_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Obra_CalM")
            Else
                Me.Obra_CalM = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of the Double column ValorBruto_CalM.
    ''' </summary>
    Public Overridable Property s_ValorBruto_CalM() As String
        Get
            If MyBase.IsColumnNull("ValorBruto_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorBruto_CalM, "ValorBruto_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValorBruto_CalM")
            Else
                Me.ValorBruto_CalM = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Wraps the string column CEIObra_CalM; blank input clears it to null.
    ''' </summary>
    Public Overridable Property s_CEIObra_CalM() As String
        Get
            If MyBase.IsColumnNull("CEIObra_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CEIObra_CalM, "CEIObra_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CEIObra_CalM")
            Else
                Me.CEIObra_CalM = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' QtdeRemuneracao_CalM is a Short column exposed as text through the Short conversion pair.
    ''' </summary>
    Public Overridable Property s_QtdeRemuneracao_CalM() As String
        Get
            If MyBase.IsColumnNull("QtdeRemuneracao_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.QtdeRemuneracao_CalM, "QtdeRemuneracao_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("QtdeRemuneracao_CalM")
            Else
                Me.QtdeRemuneracao_CalM = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of PorcAliqInss_CalM, a Double, parallel to s_PorcAliqIrrf_CalM.
    ''' </summary>
    Public Overridable Property s_PorcAliqInss_CalM() As String
        Get
            If MyBase.IsColumnNull("PorcAliqInss_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcAliqInss_CalM, "PorcAliqInss_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("PorcAliqInss_CalM")
            Else
                Me.PorcAliqInss_CalM = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column NumProc_CalM as text via the integer conversion pair.
    ''' </summary>
    Public Overridable Property s_NumProc_CalM() As String
        Get
            If MyBase.IsColumnNull("NumProc_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_CalM, "NumProc_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumProc_CalM")
            Else
                Me.NumProc_CalM = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column LancManual_CalM as text; GetBooleanAsString formats it and SetBooleanAsString
    ''' parses it, and "" still means null, not false.
    ''' </summary>
    Public Overridable Property s_LancManual_CalM() As String
        Get
            If MyBase.IsColumnNull("LancManual_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.LancManual_CalM, "LancManual_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("LancManual_CalM")
            Else
                ' Non-empty text becomes the value of the typed LancManual_CalM property through
                ' SetBooleanAsString.
                Me.LancManual_CalM = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column EmpresaProc_CalM as text, handled like s_Empresa_CalM but bound to its own
    ''' fields entry.
    ''' </summary>
    Public Overridable Property s_EmpresaProc_CalM() As String
        Get
            If MyBase.IsColumnNull("EmpresaProc_CalM") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaProc_CalM, "EmpresaProc_CalM"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("EmpresaProc_CalM")
            Else
                ' Converted through SetShortAsString and stored via EmpresaProc_CalM, which is the
                ' final step of the write path for this column.
                Me.EmpresaProc_CalM = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

#End Region

End Class
