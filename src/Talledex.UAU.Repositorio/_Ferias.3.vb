' Exposes each column of the _Ferias entity as text, so callers such as forms or import routines
' can read and write values without handling nulls or typed conversions themselves. Every s_
' property follows one pattern. The getter asks the base class whether the column is null and
' returns String.Empty if it is; otherwise it reads the field through GetField and formats it with
' a type-specific Get…AsString helper. The setter does the reverse: String.Empty marks the column
' null, and any other text is converted by the matching Set…AsString helper and assigned through
' the typed property of the same name without the s_ prefix. Null columns and empty text therefore
' map onto each other in both directions.
Partial Public MustInherit Class _Ferias
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Public Properties"

    ''' <summary>
    ''' Double-backed column. The getter returns the number as text produced by GetDoubleAsString,
    ''' or String.Empty when the column holds no value; the setter reverses that.
    ''' </summary>
    Public Overridable Property s_ValAbonoDobro_Fer As String
        Get
            ' The null test runs before GetField, so GetField and the formatting helper are
            ' reached only for columns that hold a value. The literal column name here must match
            ' the ones used in GetField and SetColumnNull below; a rename has to update all three.
            If (MyBase.IsColumnNull("ValAbonoDobro_Fer")) Then
                Return String.Empty
            End If
            ' GetField receives both the fields member and the column name text, and the two have
            ' to refer to the same column. The raw value it returns is then turned into display
            ' text by GetDoubleAsString.
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValAbonoDobro_Fer, "ValAbonoDobro_Fer"))
        End Get
        Set(value As String)
            ' VB's = operator treats Nothing as equal to String.Empty, so assigning Nothing also
            ' takes this branch and nulls the column instead of passing Nothing to the conversion
            ' helper. Text made only of spaces is not empty and goes to the helper.
            If value = String.Empty Then
                MyBase.SetColumnNull("ValAbonoDobro_Fer")
            Else
                ' The converted value is stored through the typed property rather than written to
                ' the column directly, so any logic in that property's setter also runs for text
                ' assignments.
                Me.ValAbonoDobro_Fer = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Example: setting s_ValMedias_Fer = "" calls SetColumnNull("ValMedias_Fer"). A later read of
    ''' s_ValMedias_Fer finds the column null and returns "" without calling GetField or
    ''' GetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_ValMedias_Fer As String
        Get
            If (MyBase.IsColumnNull("ValMedias_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValMedias_Fer, "ValMedias_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("ValMedias_Fer")
            Else
                Me.ValMedias_Fer = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This day count uses the same Double helpers as the monetary columns. Its text form is
    ''' whatever GetDoubleAsString produces, and the text accepted on write is whatever
    ''' SetDoubleAsString accepts.
    ''' </summary>
    Public Overridable Property s_QtdeDiasCol_Fer As String
        Get
            If (MyBase.IsColumnNull("QtdeDiasCol_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeDiasCol_Fer, "QtdeDiasCol_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("QtdeDiasCol_Fer")
            Else
                Me.QtdeDiasCol_Fer = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean-backed column. Reads go through GetBooleanAsString and writes through
    ''' SetBooleanAsString, so the accepted and returned text forms for true and false are set by
    ''' those helpers, not here. A null column is a third state, shown as "".
    ''' </summary>
    Public Overridable Property s_MediaHoraExtra_Fer As String
        Get
            If (MyBase.IsColumnNull("MediaHoraExtra_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.MediaHoraExtra_Fer, "MediaHoraExtra_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("MediaHoraExtra_Fer")
            Else
                ' Any non-empty text reaches SetBooleanAsString unchanged. This property does no
                ' trimming or case handling of its own.
                Me.MediaHoraExtra_Fer = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValGratificacao_Fer As String
        Get
            If (MyBase.IsColumnNull("ValGratificacao_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValGratificacao_Fer, "ValGratificacao_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("ValGratificacao_Fer")
            Else
                Me.ValGratificacao_Fer = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValLicencaRemun_Fer As String
        Get
            If (MyBase.IsColumnNull("ValLicencaRemun_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValLicencaRemun_Fer, "ValLicencaRemun_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("ValLicencaRemun_Fer")
            Else
                Me.ValLicencaRemun_Fer = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime-backed column. Parsing of the incoming text happens entirely in
    ''' SetDateTimeAsString, and this property adds no check beyond the empty-string test. On read,
    ''' the date is formatted by GetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataPgto_Fer As String
        Get
            If (MyBase.IsColumnNull("DataPgto_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPgto_Fer, "DataPgto_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("DataPgto_Fer")
            Else
                Me.DataPgto_Fer = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed column. Because "" is the null marker, an empty text value cannot be stored
    ''' here: assigning "" nulls the column, and a null column reads back as "". Callers cannot tell
    ''' null and empty apart through this property.
    ''' </summary>
    Public Overridable Property s_UsrCad_Fer As String
        Get
            If (MyBase.IsColumnNull("UsrCad_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_Fer, "UsrCad_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("UsrCad_Fer")
            Else
                ' Non-empty text still passes through SetStringAsString before it is assigned, so
                ' any reshaping of the text is done by that helper.
                Me.UsrCad_Fer = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_Fer As String
        Get
            If (MyBase.IsColumnNull("DataCad_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_Fer, "DataCad_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("DataCad_Fer")
            Else
                Me.DataCad_Fer = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short-backed column. Text is converted with SetShortAsString, so the range and format it
    ''' accepts are decided by that helper, not by this property.
    ''' </summary>
    Public Overridable Property s_NumFer_Fer As String
        Get
            If (MyBase.IsColumnNull("NumFer_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.NumFer_Fer, "NumFer_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("NumFer_Fer")
            Else
                Me.NumFer_Fer = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer-backed column, handled like the Short one but through the Integer helpers.
    ''' </summary>
    Public Overridable Property s_NumCapRH_Fer As String
        Get
            If (MyBase.IsColumnNull("NumCapRH_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_Fer, "NumCapRH_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("NumCapRH_Fer")
            Else
                Me.NumCapRH_Fer = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAnoAq_Fer As String
        Get
            If (MyBase.IsColumnNull("DataAnoAq_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAnoAq_Fer, "DataAnoAq_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("DataAnoAq_Fer")
            Else
                Me.DataAnoAq_Fer = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean flag with the same three states as the other flags: true, false, or null (shown as
    ''' "").
    ''' </summary>
    Public Overridable Property s_Coletiva_Fer As String
        Get
            If (MyBase.IsColumnNull("Coletiva_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Coletiva_Fer, "Coletiva_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("Coletiva_Fer")
            Else
                Me.Coletiva_Fer = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column. A caller that assigns "" to clear it leaves the column null, not zero.
    ''' </summary>
    Public Overridable Property s_NumProc_Fer As String
        Get
            If (MyBase.IsColumnNull("NumProc_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_Fer, "NumProc_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("NumProc_Fer")
            Else
                Me.NumProc_Fer = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DescVerbaFixa_Fer As String
        Get
            If (MyBase.IsColumnNull("DescVerbaFixa_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.DescVerbaFixa_Fer, "DescVerbaFixa_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("DescVerbaFixa_Fer")
            Else
                Me.DescVerbaFixa_Fer = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean flag following the shared pattern. It is read and written on its own, with no link
    ''' to the other flags in this class.
    ''' </summary>
    Public Overridable Property s_CalcDsrHxAdicNot_Fer As String
        Get
            If (MyBase.IsColumnNull("CalcDsrHxAdicNot_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.CalcDsrHxAdicNot_Fer, "CalcDsrHxAdicNot_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("CalcDsrHxAdicNot_Fer")
            Else
                Me.CalcDsrHxAdicNot_Fer = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CalcSobPerAquisitivo_Fer As String
        Get
            If (MyBase.IsColumnNull("CalcSobPerAquisitivo_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.CalcSobPerAquisitivo_Fer, "CalcSobPerAquisitivo_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("CalcSobPerAquisitivo_Fer")
            Else
                Me.CalcSobPerAquisitivo_Fer = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short-backed column using the same helpers as s_NumFer_Fer.
    ''' </summary>
    Public Overridable Property s_EmpresaProc_Fer As String
        Get
            If (MyBase.IsColumnNull("EmpresaProc_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaProc_Fer, "EmpresaProc_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("EmpresaProc_Fer")
            Else
                Me.EmpresaProc_Fer = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed column, so the null and empty-text equivalence described for s_UsrCad_Fer
    ''' applies here as well.
    ''' </summary>
    Public Overridable Property s_ObraProc_Fer As String
        Get
            If (MyBase.IsColumnNull("ObraProc_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraProc_Fer, "ObraProc_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("ObraProc_Fer")
            Else
                Me.ObraProc_Fer = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed value. Clearing it with "" stores null, which reads back as "", not as a
    ''' formatted zero.
    ''' </summary>
    Public Overridable Property s_ValTribFgtsD_Fer As String
        Get
            If (MyBase.IsColumnNull("ValTribFgtsD_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTribFgtsD_Fer, "ValTribFgtsD_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("ValTribFgtsD_Fer")
            Else
                Me.ValTribFgtsD_Fer = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValFgtsD_Fer As String
        Get
            If (MyBase.IsColumnNull("ValFgtsD_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValFgtsD_Fer, "ValFgtsD_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("ValFgtsD_Fer")
            Else
                Me.ValFgtsD_Fer = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_LicencaRemunerada_Fer As String
        Get
            If (MyBase.IsColumnNull("LicencaRemunerada_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.LicencaRemunerada_Fer, "LicencaRemunerada_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("LicencaRemunerada_Fer")
            Else
                Me.LicencaRemunerada_Fer = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed column following the shared pattern. Clearing it with "" or Nothing nulls the
    ''' column.
    ''' </summary>
    Public Overridable Property s_CAP_Fer As String
        Get
            If (MyBase.IsColumnNull("CAP_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CAP_Fer, "CAP_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("CAP_Fer")
            Else
                Me.CAP_Fer = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed column with the same null and empty-string handling as the other numeric
    ''' values.
    ''' </summary>
    Public Overridable Property s_ValTribIrrf_Fer As String
        Get
            If (MyBase.IsColumnNull("ValTribIrrf_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTribIrrf_Fer, "ValTribIrrf_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("ValTribIrrf_Fer")
            Else
                Me.ValTribIrrf_Fer = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_AbonoAntesDepois_Fer As String
        Get
            If (MyBase.IsColumnNull("AbonoAntesDepois_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AbonoAntesDepois_Fer, "AbonoAntesDepois_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("AbonoAntesDepois_Fer")
            Else
                Me.AbonoAntesDepois_Fer = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Day quantity stored through the Double helpers, like s_QtdeDiasCol_Fer.
    ''' </summary>
    Public Overridable Property s_QtdeDiasAbono_Fer As String
        Get
            If (MyBase.IsColumnNull("QtdeDiasAbono_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeDiasAbono_Fer, "QtdeDiasAbono_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("QtdeDiasAbono_Fer")
            Else
                Me.QtdeDiasAbono_Fer = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_AvosInteiroFracionado_Fer As String
        Get
            If (MyBase.IsColumnNull("AvosInteiroFracionado_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AvosInteiroFracionado_Fer, "AvosInteiroFracionado_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("AvosInteiroFracionado_Fer")
            Else
                Me.AvosInteiroFracionado_Fer = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_FeriasConvencao_Fer As String
        Get
            If (MyBase.IsColumnNull("FeriasConvencao_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.FeriasConvencao_Fer, "FeriasConvencao_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("FeriasConvencao_Fer")
            Else
                Me.FeriasConvencao_Fer = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Start date, set independently of s_DataFimFerias_Fer. Nothing in this class compares the two
    ''' dates or requires them to be assigned in a particular order.
    ''' </summary>
    Public Overridable Property s_DataIniFerias_Fer As String
        Get
            If (MyBase.IsColumnNull("DataIniFerias_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataIniFerias_Fer, "DataIniFerias_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("DataIniFerias_Fer")
            Else
                Me.DataIniFerias_Fer = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' End date, converted and nulled exactly like the start date above. Each of the two can be
    ''' null on its own.
    ''' </summary>
    Public Overridable Property s_DataFimFerias_Fer As String
        Get
            If (MyBase.IsColumnNull("DataFimFerias_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFimFerias_Fer, "DataFimFerias_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("DataFimFerias_Fer")
            Else
                Me.DataFimFerias_Fer = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed column. An empty value cannot be stored; only null or non-empty text can.
    ''' </summary>
    Public Overridable Property s_CodCargo_Fer As String
        Get
            If (MyBase.IsColumnNull("CodCargo_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCargo_Fer, "CodCargo_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("CodCargo_Fer")
            Else
                Me.CodCargo_Fer = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer-backed column. An empty assignment becomes a database null, never zero.
    ''' </summary>
    Public Overridable Property s_NumFunc_Fer As String
        Get
            If (MyBase.IsColumnNull("NumFunc_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumFunc_Fer, "NumFunc_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("NumFunc_Fer")
            Else
                Me.NumFunc_Fer = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed column following the shared pattern.
    ''' </summary>
    Public Overridable Property s_CodDep_Fer As String
        Get
            If (MyBase.IsColumnNull("CodDep_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CodDep_Fer, "CodDep_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("CodDep_Fer")
            Else
                Me.CodDep_Fer = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean flag read and written through the Boolean helpers. Null reads back as "".
    ''' </summary>
    Public Overridable Property s_MediasHoraExtraSeparada_Fer As String
        Get
            If (MyBase.IsColumnNull("MediasHoraExtraSeparada_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.MediasHoraExtraSeparada_Fer, "MediasHoraExtraSeparada_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("MediasHoraExtraSeparada_Fer")
            Else
                Me.MediasHoraExtraSeparada_Fer = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Free-text column. Clearing the text with "" stores null rather than an empty string, so a
    ''' saved row never holds empty text here.
    ''' </summary>
    Public Overridable Property s_Observacao_Fer As String
        Get
            If (MyBase.IsColumnNull("Observacao_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Observacao_Fer, "Observacao_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("Observacao_Fer")
            Else
                Me.Observacao_Fer = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_QtdeDiasLicRemunerada_Fer As String
        Get
            If (MyBase.IsColumnNull("QtdeDiasLicRemunerada_Fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeDiasLicRemunerada_Fer, "QtdeDiasLicRemunerada_Fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("QtdeDiasLicRemunerada_Fer")
            Else
                Me.QtdeDiasLicRemunerada_Fer = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed column, the only one in this class that uses GetByteAsString and
    ''' SetByteAsString. The column name ends in lowercase "_fer", and the literal strings below
    ''' keep that exact spelling to match the fields member.
    ''' </summary>
    Public Overridable Property s_QtdeDiasNConsiderados_fer As String
        Get
            If (MyBase.IsColumnNull("QtdeDiasNConsiderados_fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.QtdeDiasNConsiderados_fer, "QtdeDiasNConsiderados_fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("QtdeDiasNConsiderados_fer")
            Else
                Me.QtdeDiasNConsiderados_fer = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean flag spelled with the lowercase "_fer" suffix, consistently across its fields
    ''' member, column literals and typed property.
    ''' </summary>
    Public Overridable Property s_AbonoDasFaltas_fer As String
        Get
            If (MyBase.IsColumnNull("AbonoDasFaltas_fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AbonoDasFaltas_fer, "AbonoDasFaltas_fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("AbonoDasFaltas_fer")
            Else
                Me.AbonoDasFaltas_fer = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean flag with the same "_fer" spelling, handled like the other flags: "" or Nothing
    ''' nulls the column, and any other text goes to SetBooleanAsString.
    ''' </summary>
    Public Overridable Property s_DobroParcial_fer As String
        Get
            If (MyBase.IsColumnNull("DobroParcial_fer")) Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.DobroParcial_fer, "DobroParcial_fer"))
        End Get
        Set(value As String)
            If value = String.Empty Then
                MyBase.SetColumnNull("DobroParcial_fer")
            Else
                Me.DobroParcial_fer = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

#End Region
End Class
