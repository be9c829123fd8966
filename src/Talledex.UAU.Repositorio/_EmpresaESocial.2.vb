' Maps one row's company columns onto typed and text properties of an abstract partial entity
' built on SqlClientEntity. Every accessor passes a member of the fields collection, together with
' the column name as a literal, to GetField. It then hands the result to a typed getter or setter.
' The first group exposes Date, Byte and Boolean values directly. The second group, prefixed s_,
' exposes columns as text: a null column reads as String.Empty, an empty string writes a null
' column, and any other text is converted and stored through the typed property of the same name
' without the prefix.
Imports System
Imports UAUADODB
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _EmpresaESocial
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Fields "
#End Region

#Region " Properties "
    ''' <summary>
    ''' Typed accessors read and write the column straight through GetField. There is no
    ''' IsColumnNull check, so what a null column yields is left to GetDateTime. Overridable lets a
    ''' derived class replace either the getter or the setter.
    ''' </summary>
    Public Overridable Property DtInicioF4_empes() As Date
        Get
            ' The fields member and the literal name are passed as a pair and must refer to the
            ' same column. Renaming a column means changing the fields entry and every literal
            ' that names it in both the getter and the setter.
            Return GetDateTime(GetField(fields.DtInicioF4_empes, "DtInicioF4_empes"))
        End Get
        Set(ByVal value As Date)
            ' The setter uses the same field and name pair as the getter, so reads and writes stay
            ' on one column.
            SetDateTime(GetField(fields.DtInicioF4_empes, "DtInicioF4_empes"), value)
        End Set
    End Property 'DtInicioF4_empes() As Date
    ''' <summary>
    ''' Byte-backed column, so only values from 0 to 255 can be assigned, because the property type
    ''' itself is Byte.
    ''' </summary>
    Public Overridable Property TipoAmbF4_empes() As Byte
        Get
            Return GetByte(GetField(fields.TipoAmbF4_empes, "TipoAmbF4_empes"))
        End Get
        Set(ByVal value As Byte)
            ' SetByte receives the value unchanged, and this class does no range or code check on
            ' it.
            SetByte(GetField(fields.TipoAmbF4_empes, "TipoAmbF4_empes"), value)
        End Set
    End Property 'TipoAmbF4_empes() As Byte
    ''' <summary>
    ''' Follows the same pattern as DtInicioF4_empes: a plain Date with no null handling of its own.
    ''' </summary>
    Public Overridable Property DtSEFIPAlocacao_empes() As Date
        Get
            Return GetDateTime(GetField(fields.DtSEFIPAlocacao_empes, "DtSEFIPAlocacao_empes"))
        End Get
        Set(ByVal value As Date)
            SetDateTime(GetField(fields.DtSEFIPAlocacao_empes, "DtSEFIPAlocacao_empes"), value)
        End Set
    End Property 'DtSEFIPAlocacao_empes() As Date
    ''' <summary>
    ''' Boolean column read through GetBoolean. As with the other typed properties, null handling is
    ''' left to the base class getter.
    ''' </summary>
    Public Overridable Property IndOptRegEletron_empes() As Boolean
        Get
            Return GetBoolean(GetField(fields.IndOptRegEletron_empes, "IndOptRegEletron_empes"))
        End Get
        Set(ByVal value As Boolean)
            SetBoolean(GetField(fields.IndOptRegEletron_empes, "IndOptRegEletron_empes"), value)
        End Set
    End Property 'IndOptRegEletron_empes() As Boolean
#End Region 'Properties


#Region " Properties 'As String' "
    ''' <summary>
    ''' The text wrapper pattern here is shared by every s_ property below. The getter returns
    ''' String.Empty when IsColumnNull reports the column as null and otherwise formats the stored
    ''' value. The setter turns an empty string into a null column.
    ''' </summary>
    Public Overridable Property s_Empresa_empes() As String
        Get
            ' The null test comes first, so GetShortAsString is called only on a column that holds
            ' a value.
            If IsColumnNull("Empresa_empes") Then Return String.Empty
            ' Formatting is done by GetShortAsString on the same field and name pair that the
            ' typed accessors use.
            Return GetShortAsString(GetField(fields.Empresa_empes, "Empresa_empes"))
        End Get
        Set(ByVal value As String)
            ' Visual Basic string equality treats Nothing as equal to String.Empty, so assigning
            ' Nothing also clears the column. Whitespace such as a single space is not empty and
            ' goes on to conversion.
            If String.Empty = value Then
                ' Example: setting s_Empresa_empes to empty calls SetColumnNull with Empresa_empes
                ' and returns early. A later read then sees IsColumnNull true and returns
                ' String.Empty.
                SetColumnNull("Empresa_empes")
                ' The early Return keeps empty text away from SetShortAsString, so the converter
                ' is never asked to handle it.
                Return
            End If
            ' Example: setting the text 12 passes it to SetShortAsString and stores the result
            ' through the typed Empresa_empes property, so the write follows the same path as a
            ' typed assignment. Text that cannot be converted is dealt with inside
            ' SetShortAsString, not here.
            Empresa_empes = SetShortAsString(value)
        End Set
    End Property 'Empresa_empes() As String
    ''' <summary>
    ''' Integer-backed text wrapper: null reads as String.Empty, empty text writes null, and any
    ''' other text goes through SetIntegerAsString into CodSoftwareHouse_empes.
    ''' </summary>
    Public Overridable Property s_CodSoftwareHouse_empes() As String
        Get
            If IsColumnNull("CodSoftwareHouse_empes") Then Return String.Empty
            Return GetIntegerAsString(GetField(fields.CodSoftwareHouse_empes, "CodSoftwareHouse_empes"))
        End Get
        Set(ByVal value As String)
            ' As with every s_ setter, a column cleared here cannot be told apart from one that
            ' was never set when it is read back, since both read as String.Empty.
            If String.Empty = value Then
                SetColumnNull("CodSoftwareHouse_empes")
                Return
            End If
            CodSoftwareHouse_empes = SetIntegerAsString(value)
        End Set
    End Property 'CodSoftwareHouse_empes() As String
    ''' <summary>
    ''' For a string column, this wrapper means a zero-length value can never be stored through the
    ''' property. Writing String.Empty records null, and a null column reads back as String.Empty.
    ''' </summary>
    Public Overridable Property s_CodClasTributaria_empes() As String
        Get
            If IsColumnNull("CodClasTributaria_empes") Then Return String.Empty
            Return GetStringAsString(GetField(fields.CodClasTributaria_empes, "CodClasTributaria_empes"))
        End Get
        Set(ByVal value As String)
            ' Example: setting s_CodClasTributaria_empes to empty leaves the column null rather
            ' than holding a zero-length value.
            If String.Empty = value Then
                SetColumnNull("CodClasTributaria_empes")
                Return
            End If
            ' Non-empty text still passes through SetStringAsString before it reaches the typed
            ' property, so any conversion that helper applies happens on every write.
            CodClasTributaria_empes = SetStringAsString(value)
        End Set
    End Property 'CodClasTributaria_empes() As String
    ''' <summary>
    ''' Short-backed wrapper with the same read and write rules as s_Empresa_empes.
    ''' </summary>
    Public Overridable Property s_TipoClasTributaria_empes() As String
        Get
            If IsColumnNull("TipoClasTributaria_empes") Then Return String.Empty
            Return GetShortAsString(GetField(fields.TipoClasTributaria_empes, "TipoClasTributaria_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("TipoClasTributaria_empes")
                Return
            End If
            TipoClasTributaria_empes = SetShortAsString(value)
        End Set
    End Property 'TipoClasTributaria_empes() As String
    ''' <summary>
    ''' Byte-backed wrapper. How text that is not a number in the Byte range is handled is decided
    ''' by SetByteAsString, not by this property.
    ''' </summary>
    Public Overridable Property s_IndCooperativa_empes() As String
        Get
            If IsColumnNull("IndCooperativa_empes") Then Return String.Empty
            Return GetByteAsString(GetField(fields.IndCooperativa_empes, "IndCooperativa_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("IndCooperativa_empes")
                Return
            End If
            IndCooperativa_empes = SetByteAsString(value)
        End Set
    End Property 'IndCooperativa_empes() As String
    ''' <summary>
    ''' Boolean-backed wrapper. Because a null column reads as String.Empty, callers see three
    ''' states: empty, and the two texts that GetBooleanAsString produces.
    ''' </summary>
    Public Overridable Property s_IndConstrutora_empes() As String
        Get
            If IsColumnNull("IndConstrutora_empes") Then Return String.Empty
            Return GetBooleanAsString(GetField(fields.IndConstrutora_empes, "IndConstrutora_empes"))
        End Get
        Set(ByVal value As String)
            ' Empty text or Nothing is the only way to set the third, null state through this
            ' property.
            If String.Empty = value Then
                SetColumnNull("IndConstrutora_empes")
                Return
            End If
            IndConstrutora_empes = SetBooleanAsString(value)
        End Set
    End Property 'IndConstrutora_empes() As String
    ''' <summary>
    ''' Boolean-backed wrapper with the same three-state rule as s_IndConstrutora_empes.
    ''' </summary>
    Public Overridable Property s_IndDadosIsencao_empes() As String
        Get
            If IsColumnNull("IndDadosIsencao_empes") Then Return String.Empty
            Return GetBooleanAsString(GetField(fields.IndDadosIsencao_empes, "IndDadosIsencao_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("IndDadosIsencao_empes")
                Return
            End If
            IndDadosIsencao_empes = SetBooleanAsString(value)
        End Set
    End Property 'IndDadosIsencao_empes() As String
    ''' <summary>
    ''' String-backed wrapper. Like s_CodClasTributaria_empes, it cannot store a zero-length value.
    ''' </summary>
    Public Overridable Property s_SiglaMinisterio_empes() As String
        Get
            If IsColumnNull("SiglaMinisterio_empes") Then Return String.Empty
            Return GetStringAsString(GetField(fields.SiglaMinisterio_empes, "SiglaMinisterio_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("SiglaMinisterio_empes")
                Return
            End If
            SiglaMinisterio_empes = SetStringAsString(value)
        End Set
    End Property 'SiglaMinisterio_empes() As String
    ''' <summary>
    ''' String-backed wrapper with the same empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_NumCertificado_empes() As String
        Get
            If IsColumnNull("NumCertificado_empes") Then Return String.Empty
            Return GetStringAsString(GetField(fields.NumCertificado_empes, "NumCertificado_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("NumCertificado_empes")
                Return
            End If
            NumCertificado_empes = SetStringAsString(value)
        End Set
    End Property 'NumCertificado_empes() As String
    ''' <summary>
    ''' Date-backed wrapper. The text form comes from GetDateTimeAsString and parsing on write from
    ''' SetDateTimeAsString, so any date format or culture rule lives in those helpers, not here.
    ''' </summary>
    Public Overridable Property s_DataEmissaoCert_empes() As String
        Get
            If IsColumnNull("DataEmissaoCert_empes") Then Return String.Empty
            Return GetDateTimeAsString(GetField(fields.DataEmissaoCert_empes, "DataEmissaoCert_empes"))
        End Get
        Set(ByVal value As String)
            ' Empty text clears the date to null rather than writing a default date.
            If String.Empty = value Then
                SetColumnNull("DataEmissaoCert_empes")
                Return
            End If
            DataEmissaoCert_empes = SetDateTimeAsString(value)
        End Set
    End Property 'DataEmissaoCert_empes() As String
    ''' <summary>
    ''' Same date wrapper as s_DataEmissaoCert_empes. The two columns are set independently, and
    ''' this class checks no order between the two dates.
    ''' </summary>
    Public Overridable Property s_DataVenctoCert_empes() As String
        Get
            If IsColumnNull("DataVenctoCert_empes") Then Return String.Empty
            Return GetDateTimeAsString(GetField(fields.DataVenctoCert_empes, "DataVenctoCert_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("DataVenctoCert_empes")
                Return
            End If
            DataVenctoCert_empes = SetDateTimeAsString(value)
        End Set
    End Property 'DataVenctoCert_empes() As String
    ''' <summary>
    ''' String-backed wrapper that follows the empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_NumProtRenovacao_empes() As String
        Get
            If IsColumnNull("NumProtRenovacao_empes") Then Return String.Empty
            Return GetStringAsString(GetField(fields.NumProtRenovacao_empes, "NumProtRenovacao_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("NumProtRenovacao_empes")
                Return
            End If
            NumProtRenovacao_empes = SetStringAsString(value)
        End Set
    End Property 'NumProtRenovacao_empes() As String
    ''' <summary>
    ''' Date-backed wrapper. Formatting and parsing stay in the DateTime helpers.
    ''' </summary>
    Public Overridable Property s_DataProtRenovacao_empes() As String
        Get
            If IsColumnNull("DataProtRenovacao_empes") Then Return String.Empty
            Return GetDateTimeAsString(GetField(fields.DataProtRenovacao_empes, "DataProtRenovacao_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("DataProtRenovacao_empes")
                Return
            End If
            DataProtRenovacao_empes = SetDateTimeAsString(value)
        End Set
    End Property 'DataProtRenovacao_empes() As String
    ''' <summary>
    ''' Date-backed wrapper. A null column reads back as String.Empty.
    ''' </summary>
    Public Overridable Property s_DataDOU_empes() As String
        Get
            If IsColumnNull("DataDOU_empes") Then Return String.Empty
            Return GetDateTimeAsString(GetField(fields.DataDOU_empes, "DataDOU_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("DataDOU_empes")
                Return
            End If
            DataDOU_empes = SetDateTimeAsString(value)
        End Set
    End Property 'DataDOU_empes() As String
    ''' <summary>
    ''' Integer-backed wrapper. Writing the text 0 stores a value, while empty text stores null, so
    ''' zero and empty stay distinct.
    ''' </summary>
    Public Overridable Property s_NumPagDOU_empes() As String
        Get
            If IsColumnNull("NumPagDOU_empes") Then Return String.Empty
            Return GetIntegerAsString(GetField(fields.NumPagDOU_empes, "NumPagDOU_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("NumPagDOU_empes")
                Return
            End If
            NumPagDOU_empes = SetIntegerAsString(value)
        End Set
    End Property 'NumPagDOU_empes() As String
    ''' <summary>
    ''' Boolean-backed wrapper. A null column reads as String.Empty, distinct from either boolean
    ''' text.
    ''' </summary>
    Public Overridable Property s_IndInfoFGTS_empes() As String
        Get
            If IsColumnNull("IndInfoFGTS_empes") Then Return String.Empty
            Return GetBooleanAsString(GetField(fields.IndInfoFGTS_empes, "IndInfoFGTS_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("IndInfoFGTS_empes")
                Return
            End If
            IndInfoFGTS_empes = SetBooleanAsString(value)
        End Set
    End Property 'IndInfoFGTS_empes() As String
    ''' <summary>
    ''' Boolean-backed wrapper with the same three-state rule as the other flag columns.
    ''' </summary>
    Public Overridable Property s_FinanciamentoFGTS_empes() As String
        Get
            If IsColumnNull("FinanciamentoFGTS_empes") Then Return String.Empty
            Return GetBooleanAsString(GetField(fields.FinanciamentoFGTS_empes, "FinanciamentoFGTS_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("FinanciamentoFGTS_empes")
                Return
            End If
            FinanciamentoFGTS_empes = SetBooleanAsString(value)
        End Set
    End Property 'FinanciamentoFGTS_empes() As String
    ''' <summary>
    ''' Boolean-backed wrapper. Empty text or Nothing clears it to null.
    ''' </summary>
    Public Overridable Property s_DebitoAutomatico_empes() As String
        Get
            If IsColumnNull("DebitoAutomatico_empes") Then Return String.Empty
            Return GetBooleanAsString(GetField(fields.DebitoAutomatico_empes, "DebitoAutomatico_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("DebitoAutomatico_empes")
                Return
            End If
            DebitoAutomatico_empes = SetBooleanAsString(value)
        End Set
    End Property 'DebitoAutomatico_empes() As String
    ''' <summary>
    ''' Boolean-backed wrapper that follows the shared null and empty mapping.
    ''' </summary>
    Public Overridable Property s_AvisoSMS_empes() As String
        Get
            If IsColumnNull("AvisoSMS_empes") Then Return String.Empty
            Return GetBooleanAsString(GetField(fields.AvisoSMS_empes, "AvisoSMS_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("AvisoSMS_empes")
                Return
            End If
            AvisoSMS_empes = SetBooleanAsString(value)
        End Set
    End Property 'AvisoSMS_empes() As String
    ''' <summary>
    ''' Boolean-backed wrapper. Conversion on write is done by SetBooleanAsString.
    ''' </summary>
    Public Overridable Property s_AgendaRecolhimento_empes() As String
        Get
            If IsColumnNull("AgendaRecolhimento_empes") Then Return String.Empty
            Return GetBooleanAsString(GetField(fields.AgendaRecolhimento_empes, "AgendaRecolhimento_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("AgendaRecolhimento_empes")
                Return
            End If
            AgendaRecolhimento_empes = SetBooleanAsString(value)
        End Set
    End Property 'AgendaRecolhimento_empes() As String
    ''' <summary>
    ''' Date-backed wrapper. Nothing in this class fills DataAlt_empes on its own; it changes here
    ''' only when a caller assigns it.
    ''' </summary>
    Public Overridable Property s_DataAlt_empes() As String
        Get
            If IsColumnNull("DataAlt_empes") Then Return String.Empty
            Return GetDateTimeAsString(GetField(fields.DataAlt_empes, "DataAlt_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("DataAlt_empes")
                Return
            End If
            DataAlt_empes = SetDateTimeAsString(value)
        End Set
    End Property 'DataAlt_empes() As String
    ''' <summary>
    ''' String-backed wrapper. Like DataAlt_empes, this class sets it only on an explicit
    ''' assignment.
    ''' </summary>
    Public Overridable Property s_UsrAlt_empes() As String
        Get
            If IsColumnNull("UsrAlt_empes") Then Return String.Empty
            Return GetStringAsString(GetField(fields.UsrAlt_empes, "UsrAlt_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("UsrAlt_empes")
                Return
            End If
            UsrAlt_empes = SetStringAsString(value)
        End Set
    End Property 'UsrAlt_empes() As String
    ''' <summary>
    ''' Byte-backed wrapper. The stored byte is shown as text by GetByteAsString, and this class
    ''' maps it to no names.
    ''' </summary>
    Public Overridable Property s_IndAcordoIsencaoMulta_empes() As String
        Get
            If IsColumnNull("IndAcordoIsencaoMulta_empes") Then Return String.Empty
            Return GetByteAsString(GetField(fields.IndAcordoIsencaoMulta_empes, "IndAcordoIsencaoMulta_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("IndAcordoIsencaoMulta_empes")
                Return
            End If
            IndAcordoIsencaoMulta_empes = SetByteAsString(value)
        End Set
    End Property 'IndAcordoIsencaoMulta_empes() As String
    ''' <summary>
    ''' Boolean-backed wrapper with the same three-state reading as the other flags.
    ''' </summary>
    Public Overridable Property s_InfoComplementares_empes() As String
        Get
            If IsColumnNull("InfoComplementares_empes") Then Return String.Empty
            Return GetBooleanAsString(GetField(fields.InfoComplementares_empes, "InfoComplementares_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("InfoComplementares_empes")
                Return
            End If
            InfoComplementares_empes = SetBooleanAsString(value)
        End Set
    End Property 'InfoComplementares_empes() As String
    ''' <summary>
    ''' Boolean-backed wrapper. Whitespace-only text is not treated as empty and is passed to
    ''' SetBooleanAsString.
    ''' </summary>
    Public Overridable Property s_IndSocioOstensivo_empes() As String
        Get
            If IsColumnNull("IndSocioOstensivo_empes") Then Return String.Empty
            Return GetBooleanAsString(GetField(fields.IndSocioOstensivo_empes, "IndSocioOstensivo_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("IndSocioOstensivo_empes")
                Return
            End If
            IndSocioOstensivo_empes = SetBooleanAsString(value)
        End Set
    End Property 'IndSocioOstensivo_empes() As String
    ''' <summary>
    ''' Byte-backed wrapper. The byte's meaning is not interpreted in this class.
    ''' </summary>
    Public Overridable Property s_IndSituacaoEspecial_empes() As String
        Get
            If IsColumnNull("IndSituacaoEspecial_empes") Then Return String.Empty
            Return GetByteAsString(GetField(fields.IndSituacaoEspecial_empes, "IndSituacaoEspecial_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("IndSituacaoEspecial_empes")
                Return
            End If
            IndSituacaoEspecial_empes = SetByteAsString(value)
        End Set
    End Property 'IndSituacaoEspecial_empes() As String
    ''' <summary>
    ''' The column literal is IndSitucaoPesFis_empes exactly as spelled. It must match the fields
    ''' entry and the column name, so none of the three can change without the others.
    ''' </summary>
    Public Overridable Property s_IndSitucaoPesFis_empes() As String
        Get
            If IsColumnNull("IndSitucaoPesFis_empes") Then Return String.Empty
            Return GetByteAsString(GetField(fields.IndSitucaoPesFis_empes, "IndSitucaoPesFis_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("IndSitucaoPesFis_empes")
                Return
            End If
            IndSitucaoPesFis_empes = SetByteAsString(value)
        End Set
    End Property 'IndSitucaoPesFis_empes() As String
    ''' <summary>
    ''' Integer-backed wrapper. ProcJudTerceiro_empes, which follows, keeps the same rules.
    ''' </summary>
    Public Overridable Property s_ProcMenorAprendiz_empes() As String
        Get
            If IsColumnNull("ProcMenorAprendiz_empes") Then Return String.Empty
            Return GetIntegerAsString(GetField(fields.ProcMenorAprendiz_empes, "ProcMenorAprendiz_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ProcMenorAprendiz_empes")
                Return
            End If
            ProcMenorAprendiz_empes = SetIntegerAsString(value)
        End Set
    End Property 'ProcMenorAprendiz_empes() As String
    ''' <summary>
    ''' Integer-backed wrapper. Empty text stores null, and any other text goes through
    ''' SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_ProcJudTerceiro_empes() As String
        Get
            If IsColumnNull("ProcJudTerceiro_empes") Then Return String.Empty
            Return GetIntegerAsString(GetField(fields.ProcJudTerceiro_empes, "ProcJudTerceiro_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ProcJudTerceiro_empes")
                Return
            End If
            ProcJudTerceiro_empes = SetIntegerAsString(value)
        End Set
    End Property 'ProcJudTerceiro_empes() As String
    ''' <summary>
    ''' Byte-backed wrapper with the shared null and empty mapping.
    ''' </summary>
    Public Overridable Property s_RegistroPonto_empes() As String
        Get
            If IsColumnNull("RegistroPonto_empes") Then Return String.Empty
            Return GetByteAsString(GetField(fields.RegistroPonto_empes, "RegistroPonto_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("RegistroPonto_empes")
                Return
            End If
            RegistroPonto_empes = SetByteAsString(value)
        End Set
    End Property 'RegistroPonto_empes() As String
    ''' <summary>
    ''' Byte-backed wrapper. Range handling for the text belongs to SetByteAsString.
    ''' </summary>
    Public Overridable Property s_IndContratoAprendiz_empes() As String
        Get
            If IsColumnNull("IndContratoAprendiz_empes") Then Return String.Empty
            Return GetByteAsString(GetField(fields.IndContratoAprendiz_empes, "IndContratoAprendiz_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("IndContratoAprendiz_empes")
                Return
            End If
            IndContratoAprendiz_empes = SetByteAsString(value)
        End Set
    End Property 'IndContratoAprendiz_empes() As String
    ''' <summary>
    ''' Boolean-backed wrapper that follows the three-state rule.
    ''' </summary>
    Public Overridable Property s_IndEntidadeEducativa_empes() As String
        Get
            If IsColumnNull("IndEntidadeEducativa_empes") Then Return String.Empty
            Return GetBooleanAsString(GetField(fields.IndEntidadeEducativa_empes, "IndEntidadeEducativa_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("IndEntidadeEducativa_empes")
                Return
            End If
            IndEntidadeEducativa_empes = SetBooleanAsString(value)
        End Set
    End Property 'IndEntidadeEducativa_empes() As String
    ''' <summary>
    ''' Byte-backed wrapper. Null reads as String.Empty, and empty text writes null.
    ''' </summary>
    Public Overridable Property s_IndContDeficiencia_empes() As String
        Get
            If IsColumnNull("IndContDeficiencia_empes") Then Return String.Empty
            Return GetByteAsString(GetField(fields.IndContDeficiencia_empes, "IndContDeficiencia_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("IndContDeficiencia_empes")
                Return
            End If
            IndContDeficiencia_empes = SetByteAsString(value)
        End Set
    End Property 'IndContDeficiencia_empes() As String
    ''' <summary>
    ''' Boolean-backed wrapper. It is set independently of NumRegTrabalhoTemporario_empes, and this
    ''' class enforces no link between the two.
    ''' </summary>
    Public Overridable Property s_IndTrabalhoTemporario_empes() As String
        Get
            If IsColumnNull("IndTrabalhoTemporario_empes") Then Return String.Empty
            Return GetBooleanAsString(GetField(fields.IndTrabalhoTemporario_empes, "IndTrabalhoTemporario_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("IndTrabalhoTemporario_empes")
                Return
            End If
            IndTrabalhoTemporario_empes = SetBooleanAsString(value)
        End Set
    End Property 'IndTrabalhoTemporario_empes() As String
    ''' <summary>
    ''' Last string-backed wrapper, with the same rules: null reads as String.Empty, and empty text
    ''' or Nothing writes null.
    ''' </summary>
    Public Overridable Property s_NumRegTrabalhoTemporario_empes() As String
        Get
            If IsColumnNull("NumRegTrabalhoTemporario_empes") Then Return String.Empty
            Return GetStringAsString(GetField(fields.NumRegTrabalhoTemporario_empes, "NumRegTrabalhoTemporario_empes"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("NumRegTrabalhoTemporario_empes")
                Return
            End If
            NumRegTrabalhoTemporario_empes = SetStringAsString(value)
        End Set
    End Property 'NumRegTrabalhoTemporario_empes() As String
#End Region 'Properties 'As String'
End Class
