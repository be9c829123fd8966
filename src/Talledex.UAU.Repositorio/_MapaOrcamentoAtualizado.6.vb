' Presents columns of the _MapaOrcamentoAtualizado record as strings, so numeric and yes/no values
' can be read and written as text without handling database nulls or typed conversions directly.
' Each s_ property wraps one column. Its getter returns an empty string for a null column and
' otherwise formats the field with GetDoubleAsString or GetBooleanAsString. Its setter turns an
' empty string into a column null and otherwise converts the text and assigns it to the typed
' property of the same name in another part of this partial class. Because null reads as empty and
' empty writes as null, a value read and written back unchanged keeps its null state.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _MapaOrcamentoAtualizado
    Inherits SqlClientEntity

#Region "Local Properties"


    ''' <summary>
    ''' Double column exposed as text. Its name appears in the IsColumnNull literal, the fields
    ''' member, the GetField literal and the SetColumnNull literal. A rename must change all four
    ''' together, or the null test and the read will look at different columns.
    ''' </summary>
    Public Overridable Property s_ValorLongoPrazoAcumulado_moa() As String
        Get

            ' The null test runs before GetField, so GetDoubleAsString is only reached when
            ' IsColumnNull says the column holds a value. A null comes back as "" rather than a
            ' formatted zero, which keeps "no value" distinct from 0.
            If IsColumnNull("ValorLongoPrazoAcumulado_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValorLongoPrazoAcumulado_moa, "ValorLongoPrazoAcumulado_moa"))
        End Get
        Set(ByVal value As String)

            ' VB string equality treats Nothing as equal to String.Empty, so both Nothing and ""
            ' clear the column. Text of only spaces is not empty and goes on to SetDoubleAsString.
            If String.Empty = value Then
                SetColumnNull("ValorLongoPrazoAcumulado_moa")
                Return
            End If

            ' The converted value is assigned through the typed property rather than written to
            ' the column here. Whatever that typed setter does on assignment therefore also
            ' applies to text input.
            Me.ValorLongoPrazoAcumulado_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' One of the two columns in this region handled with the boolean helpers instead of the double
    ''' ones. Text read here is what GetBooleanAsString produces, and text written must be something
    ''' SetBooleanAsString accepts.
    ''' </summary>
    Public Overridable Property s_Status_moa() As String
        Get

            ' Seen as text, this column has three states: "" for null plus the two outputs of
            ' GetBooleanAsString. Code that tests the text for a yes/no value must also allow for
            ' the empty case.
            If IsColumnNull("Status_moa") Then Return String.Empty

            Return GetBooleanAsString(GetField(fields.Status_moa, "Status_moa"))
        End Get
        Set(ByVal value As String)

            ' Same empty-means-null rule as the numeric properties, so assigning "" never reaches
            ' SetBooleanAsString.
            If String.Empty = value Then
                SetColumnNull("Status_moa")
                Return
            End If

            Me.Status_moa = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' The other boolean-backed column. Null handling matches s_Status_moa, and the parsed value is
    ''' stored by assigning to ConsiderarCurvaDeObra_moa.
    ''' </summary>
    Public Overridable Property s_ConsiderarCurvaDeObra_moa() As String
        Get

            If IsColumnNull("ConsiderarCurvaDeObra_moa") Then Return String.Empty

            Return GetBooleanAsString(GetField(fields.ConsiderarCurvaDeObra_moa, "ConsiderarCurvaDeObra_moa"))
        End Get
        Set(ByVal value As String)

            ' Clearing with "" is the only way this property sets a null. Any other text is passed
            ' to SetBooleanAsString as is.
            If String.Empty = value Then
                SetColumnNull("ConsiderarCurvaDeObra_moa")
                Return
            End If

            Me.ConsiderarCurvaDeObra_moa = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Back to the double helpers. Like every s_ property here it is Overridable, so a subclass can
    ''' change this text view while the typed ValTotiniReceitaContrato_moa stays as defined
    ''' elsewhere.
    ''' </summary>
    Public Overridable Property s_ValTotiniReceitaContrato_moa() As String
        Get

            If IsColumnNull("ValTotiniReceitaContrato_moa") Then Return String.Empty

            ' The fields member and the string literal name the same column. GetField receives
            ' both, so they must be kept in step.
            Return GetDoubleAsString(GetField(fields.ValTotiniReceitaContrato_moa, "ValTotiniReceitaContrato_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValTotiniReceitaContrato_moa")
                Return
            End If

            Me.ValTotiniReceitaContrato_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Double column read and written as text. The check-null, then format, then return order is
    ''' the same as in s_ValLongoPrazoAcumulado_moa.
    ''' </summary>
    Public Overridable Property s_ValTotSaldoIniRecCorrMes_moa() As String
        Get

            If IsColumnNull("ValTotSaldoIniRecCorrMes_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValTotSaldoIniRecCorrMes_moa, "ValTotSaldoIniRecCorrMes_moa"))
        End Get
        Set(ByVal value As String)

            ' An empty string sets the column to null here; it is not stored as zero.
            If String.Empty = value Then
                SetColumnNull("ValTotSaldoIniRecCorrMes_moa")
                Return
            End If

            Me.ValTotSaldoIniRecCorrMes_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Worked example of the round trip: reading a null ValTotRecebeAcum_moa gives "". Assigning
    ''' that "" back calls SetColumnNull, so the column stays null instead of becoming 0.
    ''' </summary>
    Public Overridable Property s_ValTotRecebeAcum_moa() As String
        Get

            If IsColumnNull("ValTotRecebeAcum_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValTotRecebeAcum_moa, "ValTotRecebeAcum_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValTotRecebeAcum_moa")
                Return
            End If

            ' Only non-empty text gets here. How malformed text such as "abc" is handled is up to
            ' SetDoubleAsString, not this property.
            Me.ValTotRecebeAcum_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Double column exposed as text. A null reads as "", and "" or Nothing written clears it.
    ''' </summary>
    Public Overridable Property s_ValTotAjusteRecebimento_moa() As String
        Get

            If IsColumnNull("ValTotAjusteRecebimento_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValTotAjusteRecebimento_moa, "ValTotAjusteRecebimento_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValTotAjusteRecebimento_moa")
                Return
            End If

            Me.ValTotAjusteRecebimento_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Start of a group of IRPJ, PIS, COFINS and CSLL values for the short-term, long-term and
    ''' client-advance variants. Each is a double column following the same null-to-empty and
    ''' empty-to-null mapping.
    ''' </summary>
    Public Overridable Property s_ValIRPJCurtoPrazo_moa() As String
        Get

            If IsColumnNull("ValIRPJCurtoPrazo_moa") Then Return String.Empty

            ' The column literal passed to GetField must match the one in IsColumnNull above it. A
            ' mismatch would let a null column slip past the check.
            Return GetDoubleAsString(GetField(fields.ValIRPJCurtoPrazo_moa, "ValIRPJCurtoPrazo_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValIRPJCurtoPrazo_moa")
                Return
            End If

            Me.ValIRPJCurtoPrazo_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' PIS short-term value as text. Its setter writes through ValPISCurtoPrazo_moa, so the stored
    ''' value comes from the typed property, not from the string.
    ''' </summary>
    Public Overridable Property s_ValPISCurtoPrazo_moa() As String
        Get

            If IsColumnNull("ValPISCurtoPrazo_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValPISCurtoPrazo_moa, "ValPISCurtoPrazo_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValPISCurtoPrazo_moa")
                Return
            End If

            Me.ValPISCurtoPrazo_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' COFINS short-term value as text, with the same guard order: null check first, then
    ''' conversion.
    ''' </summary>
    Public Overridable Property s_ValCOFINSCurtoPrazo_moa() As String
        Get

            If IsColumnNull("ValCOFINSCurtoPrazo_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValCOFINSCurtoPrazo_moa, "ValCOFINSCurtoPrazo_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValCOFINSCurtoPrazo_moa")
                Return
            End If

            Me.ValCOFINSCurtoPrazo_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' CSLL short-term value as text. An empty string clears the column rather than storing zero.
    ''' </summary>
    Public Overridable Property s_ValCSLLCurtoPrazo_moa() As String
        Get

            If IsColumnNull("ValCSLLCurtoPrazo_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValCSLLCurtoPrazo_moa, "ValCSLLCurtoPrazo_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValCSLLCurtoPrazo_moa")
                Return
            End If

            Me.ValCSLLCurtoPrazo_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Long-term IRPJ value as text. This property and s_ValIRPJCurtoPrazo_moa map to separate
    ''' columns and do not affect each other.
    ''' </summary>
    Public Overridable Property s_ValIRPJLongoPrazo_moa() As String
        Get

            If IsColumnNull("ValIRPJLongoPrazo_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValIRPJLongoPrazo_moa, "ValIRPJLongoPrazo_moa"))
        End Get
        Set(ByVal value As String)

            ' Empty input returns right after SetColumnNull, so the typed property
            ' ValIRPJLongoPrazo_moa is not assigned on a clear.
            If String.Empty = value Then
                SetColumnNull("ValIRPJLongoPrazo_moa")
                Return
            End If

            Me.ValIRPJLongoPrazo_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' PIS long-term value as text, using the double helpers.
    ''' </summary>
    Public Overridable Property s_ValPISLongoPrazo_moa() As String
        Get

            If IsColumnNull("ValPISLongoPrazo_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValPISLongoPrazo_moa, "ValPISLongoPrazo_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValPISLongoPrazo_moa")
                Return
            End If

            Me.ValPISLongoPrazo_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' COFINS long-term value as text. A null column reads as "".
    ''' </summary>
    Public Overridable Property s_ValCOFINSLongoPrazo_moa() As String
        Get

            If IsColumnNull("ValCOFINSLongoPrazo_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValCOFINSLongoPrazo_moa, "ValCOFINSLongoPrazo_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValCOFINSLongoPrazo_moa")
                Return
            End If

            Me.ValCOFINSLongoPrazo_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' CSLL long-term value as text. Writing "" or Nothing nulls the column.
    ''' </summary>
    Public Overridable Property s_ValCSLLLongoPrazo_moa() As String
        Get

            If IsColumnNull("ValCSLLLongoPrazo_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValCSLLLongoPrazo_moa, "ValCSLLLongoPrazo_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValCSLLLongoPrazo_moa")
                Return
            End If

            Me.ValCSLLLongoPrazo_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Start of the client-advance variants of the four tax values. Each is a double column handled
    ''' like the short- and long-term ones.
    ''' </summary>
    Public Overridable Property s_ValIRPJAdiantamentoCli_moa() As String
        Get

            If IsColumnNull("ValIRPJAdiantamentoCli_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValIRPJAdiantamentoCli_moa, "ValIRPJAdiantamentoCli_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValIRPJAdiantamentoCli_moa")
                Return
            End If

            Me.ValIRPJAdiantamentoCli_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' PIS client-advance value as text. The setter assigns through ValPISAdiantamentoCli_moa after
    ''' conversion.
    ''' </summary>
    Public Overridable Property s_ValPISAdiantamentoCli_moa() As String
        Get

            If IsColumnNull("ValPISAdiantamentoCli_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValPISAdiantamentoCli_moa, "ValPISAdiantamentoCli_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValPISAdiantamentoCli_moa")
                Return
            End If

            Me.ValPISAdiantamentoCli_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' COFINS client-advance value as text, with null mapped to "".
    ''' </summary>
    Public Overridable Property s_ValCOFINSAdiantamentoCli_moa() As String
        Get

            If IsColumnNull("ValCOFINSAdiantamentoCli_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValCOFINSAdiantamentoCli_moa, "ValCOFINSAdiantamentoCli_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValCOFINSAdiantamentoCli_moa")
                Return
            End If

            Me.ValCOFINSAdiantamentoCli_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' CSLL client-advance value as text. Only an exactly empty or Nothing string clears it.
    ''' </summary>
    Public Overridable Property s_ValCSLLAdiantamentoCli_moa() As String
        Get

            If IsColumnNull("ValCSLLAdiantamentoCli_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValCSLLAdiantamentoCli_moa, "ValCSLLAdiantamentoCli_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValCSLLAdiantamentoCli_moa")
                Return
            End If

            Me.ValCSLLAdiantamentoCli_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Start of the deferred (Diferido) variants, in short-term, long-term and client-advance
    ''' groups of IRPJ, PIS, COFINS and CSLL. The text accessors work exactly like the non-deferred
    ''' ones.
    ''' </summary>
    Public Overridable Property s_ValIRPJDiferidoCurtoPrazo_moa() As String
        Get

            If IsColumnNull("ValIRPJDiferidoCurtoPrazo_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValIRPJDiferidoCurtoPrazo_moa, "ValIRPJDiferidoCurtoPrazo_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValIRPJDiferidoCurtoPrazo_moa")
                Return
            End If

            Me.ValIRPJDiferidoCurtoPrazo_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Deferred PIS short-term value as text, read with GetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_ValPISDiferidoCurtoPrazo_moa() As String
        Get

            If IsColumnNull("ValPISDiferidoCurtoPrazo_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValPISDiferidoCurtoPrazo_moa, "ValPISDiferidoCurtoPrazo_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValPISDiferidoCurtoPrazo_moa")
                Return
            End If

            Me.ValPISDiferidoCurtoPrazo_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Deferred COFINS short-term value as text. A null column yields "".
    ''' </summary>
    Public Overridable Property s_ValCOFINSDiferidoCurtoPrazo_moa() As String
        Get

            If IsColumnNull("ValCOFINSDiferidoCurtoPrazo_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValCOFINSDiferidoCurtoPrazo_moa, "ValCOFINSDiferidoCurtoPrazo_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValCOFINSDiferidoCurtoPrazo_moa")
                Return
            End If

            Me.ValCOFINSDiferidoCurtoPrazo_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Deferred CSLL short-term value as text. The setter stores non-empty text through
    ''' ValCSLLDiferidoCurtoPrazo_moa.
    ''' </summary>
    Public Overridable Property s_ValCSLLDiferidoCurtoPrazo_moa() As String
        Get

            If IsColumnNull("ValCSLLDiferidoCurtoPrazo_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValCSLLDiferidoCurtoPrazo_moa, "ValCSLLDiferidoCurtoPrazo_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValCSLLDiferidoCurtoPrazo_moa")
                Return
            End If

            Me.ValCSLLDiferidoCurtoPrazo_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Deferred IRPJ long-term value as text, using the same four column-name references that must
    ''' agree.
    ''' </summary>
    Public Overridable Property s_ValIRPJDiferidoLongoPrazo_moa() As String
        Get

            If IsColumnNull("ValIRPJDiferidoLongoPrazo_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValIRPJDiferidoLongoPrazo_moa, "ValIRPJDiferidoLongoPrazo_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValIRPJDiferidoLongoPrazo_moa")
                Return
            End If

            Me.ValIRPJDiferidoLongoPrazo_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Deferred PIS long-term value as text.
    ''' </summary>
    Public Overridable Property s_ValPISDiferidoLongoPrazo_moa() As String
        Get

            If IsColumnNull("ValPISDiferidoLongoPrazo_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValPISDiferidoLongoPrazo_moa, "ValPISDiferidoLongoPrazo_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValPISDiferidoLongoPrazo_moa")
                Return
            End If

            Me.ValPISDiferidoLongoPrazo_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Deferred COFINS long-term value as text. "" or Nothing clears the column.
    ''' </summary>
    Public Overridable Property s_ValCOFINSDiferidoLongoPrazo_moa() As String
        Get

            If IsColumnNull("ValCOFINSDiferidoLongoPrazo_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValCOFINSDiferidoLongoPrazo_moa, "ValCOFINSDiferidoLongoPrazo_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValCOFINSDiferidoLongoPrazo_moa")
                Return
            End If

            Me.ValCOFINSDiferidoLongoPrazo_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Deferred CSLL long-term value as text.
    ''' </summary>
    Public Overridable Property s_ValCSLLDiferidoLongoPrazo_moa() As String
        Get

            If IsColumnNull("ValCSLLDiferidoLongoPrazo_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValCSLLDiferidoLongoPrazo_moa, "ValCSLLDiferidoLongoPrazo_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValCSLLDiferidoLongoPrazo_moa")
                Return
            End If

            Me.ValCSLLDiferidoLongoPrazo_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Deferred IRPJ client-advance value as text. This is the longest column name in the region,
    ''' so a typo in any of its literals is easy to miss.
    ''' </summary>
    Public Overridable Property s_ValIRPJDiferidoAdiantamentoCli_moa() As String
        Get

            If IsColumnNull("ValIRPJDiferidoAdiantamentoCli_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValIRPJDiferidoAdiantamentoCli_moa, "ValIRPJDiferidoAdiantamentoCli_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValIRPJDiferidoAdiantamentoCli_moa")
                Return
            End If

            Me.ValIRPJDiferidoAdiantamentoCli_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Deferred PIS client-advance value as text.
    ''' </summary>
    Public Overridable Property s_ValPISDiferidoAdiantamentoCli_moa() As String
        Get

            If IsColumnNull("ValPISDiferidoAdiantamentoCli_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValPISDiferidoAdiantamentoCli_moa, "ValPISDiferidoAdiantamentoCli_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValPISDiferidoAdiantamentoCli_moa")
                Return
            End If

            Me.ValPISDiferidoAdiantamentoCli_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Deferred COFINS client-advance value as text, with null mapped to "".
    ''' </summary>
    Public Overridable Property s_ValCOFINSDiferidoAdiantamentoCli_moa() As String
        Get

            If IsColumnNull("ValCOFINSDiferidoAdiantamentoCli_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValCOFINSDiferidoAdiantamentoCli_moa, "ValCOFINSDiferidoAdiantamentoCli_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValCOFINSDiferidoAdiantamentoCli_moa")
                Return
            End If

            Me.ValCOFINSDiferidoAdiantamentoCli_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Deferred CSLL client-advance value as text.
    ''' </summary>
    Public Overridable Property s_ValCSLLDiferidoAdiantamentoCli_moa() As String
        Get

            If IsColumnNull("ValCSLLDiferidoAdiantamentoCli_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValCSLLDiferidoAdiantamentoCli_moa, "ValCSLLDiferidoAdiantamentoCli_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValCSLLDiferidoAdiantamentoCli_moa")
                Return
            End If

            Me.ValCSLLDiferidoAdiantamentoCli_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Additional IRPJ (Adic) short-term value, a separate double column from
    ''' s_ValIRPJCurtoPrazo_moa with the same text handling.
    ''' </summary>
    Public Overridable Property s_ValAdicIRPJCurtoPrazo_moa() As String
        Get

            If IsColumnNull("ValAdicIRPJCurtoPrazo_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValAdicIRPJCurtoPrazo_moa, "ValAdicIRPJCurtoPrazo_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValAdicIRPJCurtoPrazo_moa")
                Return
            End If

            Me.ValAdicIRPJCurtoPrazo_moa = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Additional IRPJ long-term value, the last property in the region, with the same rules: null
    ''' reads as "", "" writes null, and other text is converted and assigned to
    ''' ValAdicIRPJLongoPrazo_moa.
    ''' </summary>
    Public Overridable Property s_ValAdicIRPJLongoPrazo_moa() As String
        Get

            If IsColumnNull("ValAdicIRPJLongoPrazo_moa") Then Return String.Empty

            Return GetDoubleAsString(GetField(fields.ValAdicIRPJLongoPrazo_moa, "ValAdicIRPJLongoPrazo_moa"))
        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                SetColumnNull("ValAdicIRPJLongoPrazo_moa")
                Return
            End If

            ' As in every setter here, the typed property receives the converted value, so text
            ' and typed access stay on one stored field.
            Me.ValAdicIRPJLongoPrazo_moa = SetDoubleAsString(value)
        End Set
    End Property

#End Region

End Class
