' Exposes each column of the union (Sindicato) entity as a string, so that UI or import code can
' read and write values without handling typed or null database fields. Every s_ property follows
' one pattern. The getter returns an empty string when the column is null; otherwise it reads the
' typed field and passes it through the base-class helper for that column's type. The setter turns
' an empty string into a database null; otherwise it converts the text with the matching base
' helper and assigns the typed property named without the s_ prefix. The Where and Aggregate
' clause objects are created on first access and then reused.
Imports UAUADODB

Imports Talledex.UAU.DAL



Partial Public MustInherit Class _Sindicato 
    Inherits SqlClientEntity

    ''' <summary>
    ''' String view of the NumMesesMaior_Sind column, handled through the Short helpers. It shows
    ''' the shape that every property below repeats, so a new column added here should copy it
    ''' exactly.
    ''' </summary>
    Public Overridable Property s_NumMesesMaior_Sind() As String
        Get
            ' The null test comes before any conversion, so a null column never reaches
            ' GetShortAsString. Callers therefore get "" rather than a converted default, and can
            ' tell an unset value from a stored zero.
            If MyBase.IsColumnNull("NumMesesMaior_Sind") Then
                Return String.Empty
            Else
                ' The literal passed to GetField must be the same column name used by IsColumnNull
                ' and SetColumnNull. Otherwise the null test and the read would refer to different
                ' columns.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumMesesMaior_Sind, "NumMesesMaior_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning either
            ' Nothing or "" clears the column. A value made only of spaces is not empty and goes
            ' to the conversion helper instead.
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumMesesMaior_Sind")
            Else
                ' The value is written through the typed property rather than directly to the
                ' field, so whatever that property does on assignment also runs here. Reading back
                ' "" after setting "" keeps the round trip symmetric: copying s_ values between
                ' entities preserves nulls.
                Me.NumMesesMaior_Sind = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed column; the text is parsed by SetDoubleAsString. For example, assigning ""
    ''' stores null and a later read returns "". A non-empty value is handed to the helper as is,
    ''' with no trimming or validation done here.
    ''' </summary>
    Public Overridable Property s_PorcValeTrans_Sind() As String
        Get
            If MyBase.IsColumnNull("PorcValeTrans_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcValeTrans_Sind, "PorcValeTrans_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("PorcValeTrans_Sind")
            Else
                Me.PorcValeTrans_Sind = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column is handled through the Byte helpers, unlike NumMesesMaior_Sind above, which uses
    ''' the Short helpers. Any text assigned must therefore fit what SetByteAsString accepts.
    ''' </summary>
    Public Overridable Property s_MaiorRemun_Sind() As String
        Get
            If MyBase.IsColumnNull("MaiorRemun_Sind") Then
                Return String.Empty
            Else
                ' Null is checked first, so an unset MaiorRemun_Sind reads as "" and not as a
                ' numeric zero string.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.MaiorRemun_Sind, "MaiorRemun_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("MaiorRemun_Sind")
            Else
                Me.MaiorRemun_Sind = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column passed through the String helpers. Because "" is mapped to null in the setter,
    ''' an empty string can never be stored in UsrCad_Sind through this property; it always becomes
    ''' null.
    ''' </summary>
    Public Overridable Property s_UsrCad_Sind() As String
        Get
            If MyBase.IsColumnNull("UsrCad_Sind") Then
                Return String.Empty
            Else
                ' Even a plain string column goes through GetStringAsString, keeping the read path
                ' identical to the typed columns.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_Sind, "UsrCad_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrCad_Sind")
            Else
                Me.UsrCad_Sind = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date column handled by the DateTime helpers. The text format accepted on set and produced on
    ''' get is decided by those base helpers, not here.
    ''' </summary>
    Public Overridable Property s_DataCad_Sind() As String
        Get
            If MyBase.IsColumnNull("DataCad_Sind") Then
                Return String.Empty
            Else
                ' Only a non-null DataCad_Sind reaches the date-to-string conversion.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_Sind, "DataCad_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataCad_Sind")
            Else
                Me.DataCad_Sind = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Anexos_Sind uses the Byte helpers, like MaiorRemun_Sind.
    ''' </summary>
    Public Overridable Property s_Anexos_Sind() As String
        Get
            If MyBase.IsColumnNull("Anexos_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Sind, "Anexos_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Anexos_Sind")
            Else
                Me.Anexos_Sind = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed column; follows the same empty-means-null rule as the other numeric
    ''' properties.
    ''' </summary>
    Public Overridable Property s_PorcAssist_Sind() As String
        Get
            If MyBase.IsColumnNull("PorcAssist_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcAssist_Sind, "PorcAssist_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("PorcAssist_Sind")
            Else
                Me.PorcAssist_Sind = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column exposed as text. Together with "" for null, it has three readable states:
    ''' empty, plus the two strings the boolean helper produces.
    ''' </summary>
    Public Overridable Property s_TodosMesesFer_Sind() As String
        Get
            If MyBase.IsColumnNull("TodosMesesFer_Sind") Then
                Return String.Empty
            Else
                ' The null check keeps an unset flag as "" instead of turning it into one of the
                ' two boolean strings.
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TodosMesesFer_Sind, "TodosMesesFer_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TodosMesesFer_Sind")
            Else
                Me.TodosMesesFer_Sind = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CalcSobreAqFer_Sind() As String
        Get
            If MyBase.IsColumnNull("CalcSobreAqFer_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.CalcSobreAqFer_Sind, "CalcSobreAqFer_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CalcSobreAqFer_Sind")
            Else
                Me.CalcSobreAqFer_Sind = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column; assigning "" clears it to null rather than setting it false.
    ''' </summary>
    Public Overridable Property s_AbonoAssid_Sind() As String
        Get
            If MyBase.IsColumnNull("AbonoAssid_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AbonoAssid_Sind, "AbonoAssid_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("AbonoAssid_Sind")
            Else
                Me.AbonoAssid_Sind = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column handled by the Boolean helpers.
    ''' </summary>
    Public Overridable Property s_MaiorRemHoraExt_Sind() As String
        Get
            If MyBase.IsColumnNull("MaiorRemHoraExt_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.MaiorRemHoraExt_Sind, "MaiorRemHoraExt_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("MaiorRemHoraExt_Sind")
            Else
                Me.MaiorRemHoraExt_Sind = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed column; non-empty text is converted by SetDoubleAsString before assignment.
    ''' </summary>
    Public Overridable Property s_PorcFatorDSR_Sind() As String
        Get
            If MyBase.IsColumnNull("PorcFatorDSR_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcFatorDSR_Sind, "PorcFatorDSR_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("PorcFatorDSR_Sind")
            Else
                Me.PorcFatorDSR_Sind = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DataDissidio_Sind uses the DateTime helpers; an empty string clears the date instead of
    ''' storing a default date.
    ''' </summary>
    Public Overridable Property s_DataDissidio_Sind() As String
        Get
            If MyBase.IsColumnNull("DataDissidio_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataDissidio_Sind, "DataDissidio_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataDissidio_Sind")
            Else
                Me.DataDissidio_Sind = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed column; the text must convert through SetByteAsString.
    ''' </summary>
    Public Overridable Property s_Tarefa_Sind() As String
        Get
            If MyBase.IsColumnNull("Tarefa_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Tarefa_Sind, "Tarefa_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Tarefa_Sind")
            Else
                Me.Tarefa_Sind = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column with the empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_AssidHoraExt_Sind() As String
        Get
            If MyBase.IsColumnNull("AssidHoraExt_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AssidHoraExt_Sind, "AssidHoraExt_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("AssidHoraExt_Sind")
            Else
                Me.AssidHoraExt_Sind = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column with the empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_PericulHoraExt_Sind() As String
        Get
            If MyBase.IsColumnNull("PericulHoraExt_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.PericulHoraExt_Sind, "PericulHoraExt_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("PericulHoraExt_Sind")
            Else
                Me.PericulHoraExt_Sind = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column with the empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_InsalubHoraExt_Sind() As String
        Get
            If MyBase.IsColumnNull("InsalubHoraExt_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.InsalubHoraExt_Sind, "InsalubHoraExt_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("InsalubHoraExt_Sind")
            Else
                Me.InsalubHoraExt_Sind = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed column using the same conversion pair as PorcValeTrans_Sind.
    ''' </summary>
    Public Overridable Property s_PorcReducaoValeTrans_Sind() As String
        Get
            If MyBase.IsColumnNull("PorcReducaoValeTrans_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcReducaoValeTrans_Sind, "PorcReducaoValeTrans_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("PorcReducaoValeTrans_Sind")
            Else
                Me.PorcReducaoValeTrans_Sind = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column with the empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_TempoCompletado_Sind() As String
        Get
            If MyBase.IsColumnNull("TempoCompletado_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TempoCompletado_Sind, "TempoCompletado_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TempoCompletado_Sind")
            Else
                Me.TempoCompletado_Sind = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed column, while the similar QtdeMesesAvisoPrevio_Sind below uses the Double
    ''' helpers. Check each column's type before copying code between them.
    ''' </summary>
    Public Overridable Property s_QtdeAnoAvisoPrevio_Sind() As String
        Get
            If MyBase.IsColumnNull("QtdeAnoAvisoPrevio_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.QtdeAnoAvisoPrevio_Sind, "QtdeAnoAvisoPrevio_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("QtdeAnoAvisoPrevio_Sind")
            Else
                Me.QtdeAnoAvisoPrevio_Sind = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed column; "" stores null rather than zero.
    ''' </summary>
    Public Overridable Property s_QtdeHorasDia_Sind() As String
        Get
            If MyBase.IsColumnNull("QtdeHorasDia_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeHorasDia_Sind, "QtdeHorasDia_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("QtdeHorasDia_Sind")
            Else
                Me.QtdeHorasDia_Sind = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed column with the same pattern as QtdeHorasDia_Sind.
    ''' </summary>
    Public Overridable Property s_QtdeHorasMensal_Sind() As String
        Get
            If MyBase.IsColumnNull("QtdeHorasMensal_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeHorasMensal_Sind, "QtdeHorasMensal_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("QtdeHorasMensal_Sind")
            Else
                Me.QtdeHorasMensal_Sind = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column; empty input is stored as null, exactly as in UsrCad_Sind.
    ''' </summary>
    Public Overridable Property s_UsrAlt_Sind() As String
        Get
            If MyBase.IsColumnNull("UsrAlt_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Sind, "UsrAlt_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrAlt_Sind")
            Else
                Me.UsrAlt_Sind = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime column; an empty string writes null.
    ''' </summary>
    Public Overridable Property s_DataAlt_Sind() As String
        Get
            If MyBase.IsColumnNull("DataAlt_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Sind, "DataAlt_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAlt_Sind")
            Else
                Me.DataAlt_Sind = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column; the next four AvisoPrevio properties share this exact pattern.
    ''' </summary>
    Public Overridable Property s_AvisoPrevioNovo_Sind() As String
        Get
            If MyBase.IsColumnNull("AvisoPrevioNovo_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AvisoPrevioNovo_Sind, "AvisoPrevioNovo_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("AvisoPrevioNovo_Sind")
            Else
                Me.AvisoPrevioNovo_Sind = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column with the empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_AvisoPrevioDia_Sind() As String
        Get
            If MyBase.IsColumnNull("AvisoPrevioDia_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AvisoPrevioDia_Sind, "AvisoPrevioDia_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("AvisoPrevioDia_Sind")
            Else
                Me.AvisoPrevioDia_Sind = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column with the empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_AvisoPrevioIndeniz_Sind() As String
        Get
            If MyBase.IsColumnNull("AvisoPrevioIndeniz_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AvisoPrevioIndeniz_Sind, "AvisoPrevioIndeniz_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("AvisoPrevioIndeniz_Sind")
            Else
                Me.AvisoPrevioIndeniz_Sind = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column with the empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_AvisoPrevioCompoeInd_Sind() As String
        Get
            If MyBase.IsColumnNull("AvisoPrevioCompoeInd_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AvisoPrevioCompoeInd_Sind, "AvisoPrevioCompoeInd_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("AvisoPrevioCompoeInd_Sind")
            Else
                Me.AvisoPrevioCompoeInd_Sind = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column with the empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_FeriasConvencao_Sind() As String
        Get
            If MyBase.IsColumnNull("FeriasConvencao_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.FeriasConvencao_Sind, "FeriasConvencao_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("FeriasConvencao_Sind")
            Else
                Me.FeriasConvencao_Sind = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column with the empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_FolhaLicenca_Sind() As String
        Get
            If MyBase.IsColumnNull("FolhaLicenca_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.FolhaLicenca_Sind, "FolhaLicenca_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("FolhaLicenca_Sind")
            Else
                Me.FolhaLicenca_Sind = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed column converted through SetByteAsString.
    ''' </summary>
    Public Overridable Property s_ParametroQtde_Sind() As String
        Get
            If MyBase.IsColumnNull("ParametroQtde_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.ParametroQtde_Sind, "ParametroQtde_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ParametroQtde_Sind")
            Else
                Me.ParametroQtde_Sind = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column with the empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_TrctPortaria_Sind() As String
        Get
            If MyBase.IsColumnNull("TrctPortaria_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TrctPortaria_Sind, "TrctPortaria_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TrctPortaria_Sind")
            Else
                Me.TrctPortaria_Sind = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Despite the Qtde in its name, this column goes through the Boolean helpers, so it takes
    ''' boolean text and not a quantity.
    ''' </summary>
    Public Overridable Property s_MediaHoraExtraQtde_Sind() As String
        Get
            If MyBase.IsColumnNull("MediaHoraExtraQtde_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.MediaHoraExtraQtde_Sind, "MediaHoraExtraQtde_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("MediaHoraExtraQtde_Sind")
            Else
                Me.MediaHoraExtraQtde_Sind = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column with the empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_MediasAvisoPrevioSeparado_Sind() As String
        Get
            If MyBase.IsColumnNull("MediasAvisoPrevioSeparado_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.MediasAvisoPrevioSeparado_Sind, "MediasAvisoPrevioSeparado_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("MediasAvisoPrevioSeparado_Sind")
            Else
                Me.MediasAvisoPrevioSeparado_Sind = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed column, unlike the Byte-backed QtdeAnoAvisoPrevio_Sind.
    ''' </summary>
    Public Overridable Property s_QtdeMesesAvisoPrevio_Sind() As String
        Get
            If MyBase.IsColumnNull("QtdeMesesAvisoPrevio_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeMesesAvisoPrevio_Sind, "QtdeMesesAvisoPrevio_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("QtdeMesesAvisoPrevio_Sind")
            Else
                Me.QtdeMesesAvisoPrevio_Sind = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed column, like Tarefa_Sind.
    ''' </summary>
    Public Overridable Property s_TarefaBaseHoraExtra_Sind() As String
        Get
            If MyBase.IsColumnNull("TarefaBaseHoraExtra_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TarefaBaseHoraExtra_Sind, "TarefaBaseHoraExtra_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TarefaBaseHoraExtra_Sind")
            Else
                Me.TarefaBaseHoraExtra_Sind = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column with the empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_AvisoIndenizIntegralAcordo_Sind() As String
        Get
            If MyBase.IsColumnNull("AvisoIndenizIntegralAcordo_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AvisoIndenizIntegralAcordo_Sind, "AvisoIndenizIntegralAcordo_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("AvisoIndenizIntegralAcordo_Sind")
            Else
                Me.AvisoIndenizIntegralAcordo_Sind = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column; it is the last string wrapper before the clause accessors.
    ''' </summary>
    Public Overridable Property s_RemuneracaoUmTercoFer_Sind() As String
        Get
            If MyBase.IsColumnNull("RemuneracaoUmTercoFer_Sind") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.RemuneracaoUmTercoFer_Sind, "RemuneracaoUmTercoFer_Sind"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("RemuneracaoUmTercoFer_Sind")
            Else
                Me.RemuneracaoUmTercoFer_Sind = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    #Region "Where Clause"
    ''' <summary>
    ''' Returns the WhereClause bound to this entity. It is built on first access and kept in
    ''' _whereClause, so every later access returns the same instance and any state it holds carries
    ''' over between uses.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Lazy creation means entities that never filter never build a clause. The check is
            ' not synchronized, so two threads reaching it together could each create one.
            If _whereClause Is Nothing Then
                ' The clause gets this entity as its owner, tying it to this instance's columns.
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
    #End Region

    #Region "Aggregate Clause"	
    ''' <summary>
    ''' Returns the AggregateClause bound to this entity, created on first access and then cached in
    ''' _aggregateClause, just like Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                ' It is built with Me so that aggregates refer to this entity's columns; later
                ' accesses reuse this object rather than creating a new one.
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
    #End Region	
End Class
