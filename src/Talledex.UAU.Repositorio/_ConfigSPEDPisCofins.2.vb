' Exposes the entity's columns as string properties and builds the parameterised INSERT command
' used to save a new row. Each s_ getter checks IsColumnNull, then turns the raw value from
' GetField into text with a typed GetXAsString helper. Each s_ setter either calls SetColumnNull
' or assigns the typed property of the same name (without the s_ prefix) after a SetXAsString
' conversion. Where and Aggregate each create one clause object on first use and return that same
' object afterwards. GetInsertCommand needs CreateParameters to fill the command before it can
' build the column list.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports System.Text
Imports UAUADODB

Partial Public MustInherit Class _ConfigSPEDPisCofins
    Inherits SqlClientEntity

#Region " Class Member Declarations "

#Region " Member variables and properties "

    Public Overridable Property s_Tributacao_cspc() As String
        Get
            ' A null column gives String.Empty, never Nothing, so code that must tell null apart
            ' from a stored value should call IsColumnNull directly.
            If IsColumnNull("Tributacao_cspc") Then
                Return String.Empty
            Else
                ' GetField receives both the field reference and the column name as text.
                ' GetByteAsString, which every Byte-backed property here shares, then turns the
                ' raw value into a string.
                Return GetByteAsString(GetField(Me.fields.Tributacao_cspc, "Tributacao_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Empty input clears the column to null instead of being converted. VB's string = also
            ' treats Nothing as equal to String.Empty, so assigning Nothing clears it too.
            ' Example: s_Tributacao_cspc = "" stores null, and reading it back gives "".
            If String.Empty = Value Then
                SetColumnNull("Tributacao_cspc")
            Else
                ' Non-empty text goes through SetByteAsString and then the typed Tributacao_cspc
                ' property. Any rejection of text that is not a valid byte therefore comes from
                ' that helper or property, not from this setter.
                Tributacao_cspc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same Byte-backed pattern as s_Tributacao_cspc: a null column reads as "", and ""
    ''' or Nothing writes null.
    ''' </summary>
    Public Overridable Property s_Escrituracao_cspc() As String
        Get
            If IsColumnNull("Escrituracao_cspc") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.Escrituracao_cspc, "Escrituracao_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Escrituracao_cspc")
            Else
                Escrituracao_cspc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed like s_Tributacao_cspc. Non-empty text reaches BuscarReceita_cspc only after
    ''' SetByteAsString converts it.
    ''' </summary>
    Public Overridable Property s_BuscarReceita_cspc() As String
        Get
            If IsColumnNull("BuscarReceita_cspc") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.BuscarReceita_cspc, "BuscarReceita_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("BuscarReceita_cspc")
            Else
                BuscarReceita_cspc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed string view of AtividadePreponderante_cspc, with the same rule that an empty
    ''' string and null are the same value.
    ''' </summary>
    Public Overridable Property s_AtividadePreponderante_cspc() As String
        Get
            If IsColumnNull("AtividadePreponderante_cspc") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.AtividadePreponderante_cspc, "AtividadePreponderante_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("AtividadePreponderante_cspc")
            Else
                AtividadePreponderante_cspc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed string view of IncidenciaTributaria_cspc. The getter and setter use the matching
    ''' GetByteAsString and SetByteAsString pair, so text round-trips through those helpers.
    ''' </summary>
    Public Overridable Property s_IncidenciaTributaria_cspc() As String
        Get
            If IsColumnNull("IncidenciaTributaria_cspc") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.IncidenciaTributaria_cspc, "IncidenciaTributaria_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("IncidenciaTributaria_cspc")
            Else
                IncidenciaTributaria_cspc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed string view of IndicadorSituacao_cspc, with null and empty text mapped onto each
    ''' other in both directions.
    ''' </summary>
    Public Overridable Property s_IndicadorSituacao_cspc() As String
        Get
            If IsColumnNull("IndicadorSituacao_cspc") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.IndicadorSituacao_cspc, "IndicadorSituacao_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("IndicadorSituacao_cspc")
            Else
                IndicadorSituacao_cspc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed string view of ApropriacaoCreditos_cspc, following the same null-or-convert
    ''' steps as the properties above.
    ''' </summary>
    Public Overridable Property s_ApropriacaoCreditos_cspc() As String
        Get
            If IsColumnNull("ApropriacaoCreditos_cspc") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.ApropriacaoCreditos_cspc, "ApropriacaoCreditos_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ApropriacaoCreditos_cspc")
            Else
                ApropriacaoCreditos_cspc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed: the value passes through GetStringAsString and SetStringAsString. Because the
    ''' setter turns "" into null, an empty string can never be stored as a value in
    ''' NaturezaJuridica_cspc through this property.
    ''' </summary>
    Public Overridable Property s_NaturezaJuridica_cspc() As String
        Get
            If IsColumnNull("NaturezaJuridica_cspc") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.NaturezaJuridica_cspc, "NaturezaJuridica_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NaturezaJuridica_cspc")
            Else
                NaturezaJuridica_cspc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed string view of TipoContribuicao_cspc. A null column reads as "", and "" writes
    ''' null.
    ''' </summary>
    Public Overridable Property s_TipoContribuicao_cspc() As String
        Get
            If IsColumnNull("TipoContribuicao_cspc") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.TipoContribuicao_cspc, "TipoContribuicao_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoContribuicao_cspc")
            Else
                TipoContribuicao_cspc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean-backed: GetBooleanAsString renders the stored flag as text, and SetBooleanAsString
    ''' parses incoming text. Those helpers decide which spellings of true and false are accepted
    ''' and produced. Empty text still means null here, not false.
    ''' </summary>
    Public Overridable Property s_PossuiParceiro_cspc() As String
        Get
            If IsColumnNull("PossuiParceiro_cspc") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(Me.fields.PossuiParceiro_cspc, "PossuiParceiro_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PossuiParceiro_cspc")
            Else
                PossuiParceiro_cspc = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean-backed view of ParticipaReceita_cspc. It has three states through this property:
    ''' null (""), and the two texts the Boolean helpers produce.
    ''' </summary>
    Public Overridable Property s_ParticipaReceita_cspc() As String
        Get
            If IsColumnNull("ParticipaReceita_cspc") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(Me.fields.ParticipaReceita_cspc, "ParticipaReceita_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ParticipaReceita_cspc")
            Else
                ParticipaReceita_cspc = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean-backed view of ParticipaDespesa_cspc, converted with the same helpers and null rule
    ''' as s_PossuiParceiro_cspc.
    ''' </summary>
    Public Overridable Property s_ParticipaDespesa_cspc() As String
        Get
            If IsColumnNull("ParticipaDespesa_cspc") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(Me.fields.ParticipaDespesa_cspc, "ParticipaDespesa_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ParticipaDespesa_cspc")
            Else
                ParticipaDespesa_cspc = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed: GetDoubleAsString formats the number and SetDoubleAsString parses the text.
    ''' Number formatting and parse failures are therefore governed by those helpers. "" stores
    ''' null, so clearing the field is different from storing zero.
    ''' </summary>
    Public Overridable Property s_PorcParceria_cspc() As String
        Get
            If IsColumnNull("PorcParceria_cspc") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.PorcParceria_cspc, "PorcParceria_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PorcParceria_cspc")
            Else
                PorcParceria_cspc = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean-backed view of GerarReceitaFutura_cspc, with an empty string meaning null rather
    ''' than false.
    ''' </summary>
    Public Overridable Property s_GerarReceitaFutura_cspc() As String
        Get
            If IsColumnNull("GerarReceitaFutura_cspc") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(Me.fields.GerarReceitaFutura_cspc, "GerarReceitaFutura_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("GerarReceitaFutura_cspc")
            Else
                GerarReceitaFutura_cspc = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed string view of ApuracaoReceitaBruta_cspc, using the same null check and
    ''' converter pair as s_Tributacao_cspc.
    ''' </summary>
    Public Overridable Property s_ApuracaoReceitaBruta_cspc() As String
        Get
            If IsColumnNull("ApuracaoReceitaBruta_cspc") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.ApuracaoReceitaBruta_cspc, "ApuracaoReceitaBruta_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ApuracaoReceitaBruta_cspc")
            Else
                ApuracaoReceitaBruta_cspc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed view of CodigoReceita_cspc. Non-empty text is passed through SetStringAsString
    ''' before it reaches the typed property.
    ''' </summary>
    Public Overridable Property s_CodigoReceita_cspc() As String
        Get
            If IsColumnNull("CodigoReceita_cspc") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.CodigoReceita_cspc, "CodigoReceita_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodigoReceita_cspc")
            Else
                CodigoReceita_cspc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed string view of AtivoInat_cspc. A null column reads as "", and "" or Nothing
    ''' clears it.
    ''' </summary>
    Public Overridable Property s_AtivoInat_cspc() As String
        Get
            If IsColumnNull("AtivoInat_cspc") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.AtivoInat_cspc, "AtivoInat_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("AtivoInat_cspc")
            Else
                AtivoInat_cspc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime-backed: GetDateTimeAsString formats the stored date and SetDateTimeAsString parses
    ''' incoming text. Which date formats round-trip depends on those helpers, and an empty string
    ''' clears the date to null.
    ''' </summary>
    Public Overridable Property s_DataCad_cspc() As String
        Get
            If IsColumnNull("DataCad_cspc") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(Me.fields.DataCad_cspc, "DataCad_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataCad_cspc")
            Else
                DataCad_cspc = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed view of UsrCad_cspc. An empty user text cannot be stored as a value, because
    ''' it becomes null.
    ''' </summary>
    Public Overridable Property s_UsrCad_cspc() As String
        Get
            If IsColumnNull("UsrCad_cspc") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.UsrCad_cspc, "UsrCad_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("UsrCad_cspc")
            Else
                UsrCad_cspc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed string view of Anexos_cspc, following the same null-or-convert steps.
    ''' </summary>
    Public Overridable Property s_Anexos_cspc() As String
        Get
            If IsColumnNull("Anexos_cspc") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.Anexos_cspc, "Anexos_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Anexos_cspc")
            Else
                Anexos_cspc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte-backed string view of PeriodoApuracao_cspc, using GetByteAsString on read and
    ''' SetByteAsString on write.
    ''' </summary>
    Public Overridable Property s_PeriodoApuracao_cspc() As String
        Get
            If IsColumnNull("PeriodoApuracao_cspc") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(Me.fields.PeriodoApuracao_cspc, "PeriodoApuracao_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PeriodoApuracao_cspc")
            Else
                PeriodoApuracao_cspc = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed view of PercentualCisao_cspc. Text is parsed by SetDoubleAsString, and ""
    ''' writes null rather than 0.
    ''' </summary>
    Public Overridable Property s_PercentualCisao_cspc() As String
        Get
            If IsColumnNull("PercentualCisao_cspc") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.PercentualCisao_cspc, "PercentualCisao_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PercentualCisao_cspc")
            Else
                PercentualCisao_cspc = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime-backed view of DataSituacaoEspecial_cspc, with the same formatting helpers and
    ''' empty-means-null rule as s_DataCad_cspc.
    ''' </summary>
    Public Overridable Property s_DataSituacaoEspecial_cspc() As String
        Get
            If IsColumnNull("DataSituacaoEspecial_cspc") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(Me.fields.DataSituacaoEspecial_cspc, "DataSituacaoEspecial_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataSituacaoEspecial_cspc")
            Else
                DataSituacaoEspecial_cspc = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed view of EstimativaLucroRealAnual_cspc, even though other numeric-looking
    ''' columns here use the Double helpers. The value is carried as text, so no numeric parsing
    ''' happens in this property.
    ''' </summary>
    Public Overridable Property s_EstimativaLucroRealAnual_cspc() As String
        Get
            If IsColumnNull("EstimativaLucroRealAnual_cspc") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.EstimativaLucroRealAnual_cspc, "EstimativaLucroRealAnual_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("EstimativaLucroRealAnual_cspc")
            Else
                EstimativaLucroRealAnual_cspc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed view of PorcAliqIRPJ_cspc, converted through GetDoubleAsString and
    ''' SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_PorcAliqIRPJ_cspc() As String
        Get
            If IsColumnNull("PorcAliqIRPJ_cspc") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.PorcAliqIRPJ_cspc, "PorcAliqIRPJ_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PorcAliqIRPJ_cspc")
            Else
                PorcAliqIRPJ_cspc = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed view of PorcAliqCSLL_cspc. A null column reads as "", and "" writes null.
    ''' </summary>
    Public Overridable Property s_PorcAliqCSLL_cspc() As String
        Get
            If IsColumnNull("PorcAliqCSLL_cspc") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.PorcAliqCSLL_cspc, "PorcAliqCSLL_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PorcAliqCSLL_cspc")
            Else
                PorcAliqCSLL_cspc = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed view of ValLimiteAdicIRPJ_cspc, following the same parse-on-write and
    ''' format-on-read pair.
    ''' </summary>
    Public Overridable Property s_ValLimiteAdicIRPJ_cspc() As String
        Get
            If IsColumnNull("ValLimiteAdicIRPJ_cspc") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.ValLimiteAdicIRPJ_cspc, "ValLimiteAdicIRPJ_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValLimiteAdicIRPJ_cspc")
            Else
                ValLimiteAdicIRPJ_cspc = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-backed view of PorcAliqAdicIRPJ_cspc, with an empty string meaning null, not zero.
    ''' </summary>
    Public Overridable Property s_PorcAliqAdicIRPJ_cspc() As String
        Get
            If IsColumnNull("PorcAliqAdicIRPJ_cspc") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(Me.fields.PorcAliqAdicIRPJ_cspc, "PorcAliqAdicIRPJ_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("PorcAliqAdicIRPJ_cspc")
            Else
                PorcAliqAdicIRPJ_cspc = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed view of CodigoCmf_cspc. Non-empty text goes through SetStringAsString into the
    ''' typed property.
    ''' </summary>
    Public Overridable Property s_CodigoCmf_cspc() As String
        Get
            If IsColumnNull("CodigoCmf_cspc") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.CodigoCmf_cspc, "CodigoCmf_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodigoCmf_cspc")
            Else
                CodigoCmf_cspc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean-backed view of Padrao_cspc, read with GetBooleanAsString and written with
    ''' SetBooleanAsString. "" writes null.
    ''' </summary>
    Public Overridable Property s_Padrao_cspc() As String
        Get
            If IsColumnNull("Padrao_cspc") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(GetField(Me.fields.Padrao_cspc, "Padrao_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Padrao_cspc")
            Else
                Padrao_cspc = SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed view of CapIRRFRetido_cspc. This and the Cap properties below all use the
    ''' String helpers and the same null rule.
    ''' </summary>
    Public Overridable Property s_CapIRRFRetido_cspc() As String
        Get
            If IsColumnNull("CapIRRFRetido_cspc") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.CapIRRFRetido_cspc, "CapIRRFRetido_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapIRRFRetido_cspc")
            Else
                CapIRRFRetido_cspc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed view of CapIRPJTotal_cspc, with "" and Nothing both clearing the column.
    ''' </summary>
    Public Overridable Property s_CapIRPJTotal_cspc() As String
        Get
            If IsColumnNull("CapIRPJTotal_cspc") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.CapIRPJTotal_cspc, "CapIRPJTotal_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapIRPJTotal_cspc")
            Else
                CapIRPJTotal_cspc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed view of CapIRPJCredito_cspc, following the same null-or-convert steps as the
    ''' other String-backed properties.
    ''' </summary>
    Public Overridable Property s_CapIRPJCredito_cspc() As String
        Get
            If IsColumnNull("CapIRPJCredito_cspc") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.CapIRPJCredito_cspc, "CapIRPJCredito_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapIRPJCredito_cspc")
            Else
                CapIRPJCredito_cspc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed view of CapCSLLRetida_cspc. A null column reads back as "".
    ''' </summary>
    Public Overridable Property s_CapCSLLRetida_cspc() As String
        Get
            If IsColumnNull("CapCSLLRetida_cspc") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.CapCSLLRetida_cspc, "CapCSLLRetida_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapCSLLRetida_cspc")
            Else
                CapCSLLRetida_cspc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed view of CapCSLLTotal_cspc, converted through GetStringAsString and
    ''' SetStringAsString.
    ''' </summary>
    Public Overridable Property s_CapCSLLTotal_cspc() As String
        Get
            If IsColumnNull("CapCSLLTotal_cspc") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.CapCSLLTotal_cspc, "CapCSLLTotal_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapCSLLTotal_cspc")
            Else
                CapCSLLTotal_cspc = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String-backed view of CapCSLLCredito_cspc, the last column view. Like the others, it maps
    ''' between null and an empty string.
    ''' </summary>
    Public Overridable Property s_CapCSLLCredito_cspc() As String
        Get
            If IsColumnNull("CapCSLLCredito_cspc") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(Me.fields.CapCSLLCredito_cspc, "CapCSLLCredito_cspc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CapCSLLCredito_cspc")
            Else
                CapCSLLCredito_cspc = SetStringAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Creates the WhereClause on first access and caches it in _whereClause. Every later call
    ''' returns the same object, so anything set on it stays on this entity until replaced
    ''' elsewhere.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Lazy creation means no clause object exists until someone asks for one. The new
            ' clause is bound to this entity through Me.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Caches one AggregateClause in _aggregateClause, created on first access and returned
    ''' unchanged afterwards, the same way Where does.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region

#Region " Overridden Methods "

    ''' <summary>
    ''' Builds, but does not run, an INSERT whose column list and placeholders both come from the
    ''' parameters CreateParameters adds. Columns and values therefore line up by position.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass()
        Dim sqlInsert As StringBuilder = New StringBuilder()
        Dim sqlValues As StringBuilder = New StringBuilder()
        ' adCmdText makes the command text be sent as SQL text rather than treated as a table or
        ' stored procedure name.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' This must run before the loop, because the loop reads cmd.Parameters. The order
        ' CreateParameters adds them in becomes both the column order and the order the positional
        ' ? markers are bound in.
        Me.CreateParameters(cmd)

        Dim parm As Parameter
        ' For each parameter, one bracketed column name plus a comma, and one ? plus a comma, are
        ' appended. Example: parameters @A and @B give "[A],[B]," and "?,?,".
        For Each parm In cmd.Parameters
            sqlInsert.Append("[")
            ' Replace removes every @ in the name, not only a leading one, so "@Col" becomes the
            ' column name "Col".
            sqlInsert.Append(parm.Name.Replace("@", ""))
            sqlInsert.Append("],")
            sqlValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. With parameters @A and @B and a
        ' QuerySource of T, the text is "INSERT INTO [T] ([A],[B]) VALUES (?,?)". With no
        ' parameters, Length - 1 is -1 and ToString throws ArgumentOutOfRangeException.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlInsert.ToString(0, sqlInsert.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1))

        ' The command is returned without a connection or execution, so the caller must attach one
        ' and run it.
        Return cmd

    End Function

#End Region

#End Region

End Class
