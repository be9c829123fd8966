' Exposes each nullable column of a service-invoice totals entity as a String property, for
' callers that work in text. Each getter checks IsColumnNull first and returns String.Empty for a
' null column. Otherwise it reads the typed value through GetField and formats it with a
' Get…AsString helper that matches the column's type: Double, Byte, Boolean or String. Each setter
' does the reverse. An empty value clears the column with SetColumnNull, and any other text is
' converted by the matching Set…AsString helper and assigned through the typed property. Because
' null and empty text map onto each other, a null column read and written back stays null.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotaFiscalTotalServico
    Inherits SqlClientEntity

#Region "Properties"

#Region "Special Properties"

    ''' <summary>
    ''' Text view of the IRRF base-percentage column. Like every property below, it pairs a null
    ''' check with a typed conversion, and it uses the column name string to decide nullness.
    ''' </summary>
    Public Overridable Property s_PorcBaseCalculoIRRF_nfts As String
        Get

            ' The null test runs before GetField, so the conversion helper is never given a null
            ' column value. The column name literal here has to match the fields member passed to
            ' GetField on the read line, or the null check and the read would look at different
            ' columns.
            If Me.IsColumnNull("PorcBaseCalculoIRRF_nfts") Then
                Return String.Empty
            Else
                ' GetField takes both the fields member and the column name. GetDoubleAsString
                ' then turns the stored Double into the text the caller sees, so the text format
                ' for all Double columns in this class comes from that one helper.
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcBaseCalculoIRRF_nfts, "PorcBaseCalculoIRRF_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            ' The VB String "=" operator treats Nothing as equal to an empty string. So assigning
            ' either Nothing or "" clears the column. Text that holds only spaces is not equal to
            ' String.Empty and goes on to the conversion branch instead.
            If String.Empty = value Then
                Me.SetColumnNull("PorcBaseCalculoIRRF_nfts")
            Else
                ' The converted value is assigned through the typed property rather than written
                ' to the column directly. This means any logic in that property's setter also runs
                ' for text input. Whether unparseable text raises an error or is coerced depends
                ' on SetDoubleAsString.
                Me.PorcBaseCalculoIRRF_nfts = Me.SetDoubleAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Same null-or-Double mapping for the IRRF calculation-base value. For example, setting "" and
    ''' then reading gives "" back, because the setter nulls the column and the getter's
    ''' IsColumnNull test then succeeds.
    ''' </summary>
    Public Overridable Property s_ValBaseCalculoIRRF_nfts As String
        Get

            If Me.IsColumnNull("ValBaseCalculoIRRF_nfts") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValBaseCalculoIRRF_nfts, "ValBaseCalculoIRRF_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("ValBaseCalculoIRRF_nfts")
            Else
                ' Non-empty text is parsed by SetDoubleAsString and stored through
                ' ValBaseCalculoIRRF_nfts.
                Me.ValBaseCalculoIRRF_nfts = Me.SetDoubleAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' IRRF rate column, handled as a nullable Double in text form.
    ''' </summary>
    Public Overridable Property s_PorcIRRF_nfts As String
        Get

            If Me.IsColumnNull("PorcIRRF_nfts") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcIRRF_nfts, "PorcIRRF_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("PorcIRRF_nfts")
            Else
                Me.PorcIRRF_nfts = Me.SetDoubleAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' The origin column is a Byte, not a Double. Both directions therefore go through the Byte
    ''' helpers, and text that the Byte conversion cannot represent is handled by SetByteAsString
    ''' rather than by this property.
    ''' </summary>
    Public Overridable Property s_OrigemBaseCalcIRRF_nfts As String
        Get

            If Me.IsColumnNull("OrigemBaseCalcIRRF_nfts") Then
                Return String.Empty
            Else
                ' GetByteAsString formats the stored Byte. The getter gives no other meaning to
                ' the number it returns.
                Return Me.GetByteAsString(Me.GetField(fields.OrigemBaseCalcIRRF_nfts, "OrigemBaseCalcIRRF_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("OrigemBaseCalcIRRF_nfts")
            Else
                ' SetByteAsString turns the text into the Byte that OrigemBaseCalcIRRF_nfts
                ' stores.
                Me.OrigemBaseCalcIRRF_nfts = Me.SetByteAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' IRRF value column, a nullable Double exposed as text.
    ''' </summary>
    Public Overridable Property s_ValIRRF_nfts As String
        Get

            If Me.IsColumnNull("ValIRRF_nfts") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValIRRF_nfts, "ValIRRF_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("ValIRRF_nfts")
            Else
                Me.ValIRRF_nfts = Me.SetDoubleAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Boolean flag column. Besides the true and false text that the helpers produce, a null column
    ''' reads as "", so callers get three possible states rather than two.
    ''' </summary>
    Public Overridable Property s_DeduzirNfIRRF_nfts As String
        Get

            If Me.IsColumnNull("DeduzirNfIRRF_nfts") Then
                Return String.Empty
            Else
                ' GetBooleanAsString decides the text form of true and false. Callers that compare
                ' against literal strings must match that helper's output.
                Return Me.GetBooleanAsString(Me.GetField(fields.DeduzirNfIRRF_nfts, "DeduzirNfIRRF_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("DeduzirNfIRRF_nfts")
            Else
                ' Any non-empty text, including text that is not a recognisable boolean, is handed
                ' to SetBooleanAsString. The outcome for such input is decided there.
                Me.DeduzirNfIRRF_nfts = Me.SetBooleanAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' The PIS group follows the IRRF group property for property, in the same order: base
    ''' percentage, base value, rate, Byte origin, value, and Boolean deduct flag. Each one has the
    ''' same null/empty handling.
    ''' </summary>
    Public Overridable Property s_PorcBaseCalculoPIS_nfts As String
        Get

            If Me.IsColumnNull("PorcBaseCalculoPIS_nfts") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcBaseCalculoPIS_nfts, "PorcBaseCalculoPIS_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("PorcBaseCalculoPIS_nfts")
            Else
                ' The parsed Double goes through PorcBaseCalculoPIS_nfts, so it is subject to the
                ' same typed-setter path as the IRRF percentage.
                Me.PorcBaseCalculoPIS_nfts = Me.SetDoubleAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_ValBaseCalculoPIS_nfts As String
        Get

            If Me.IsColumnNull("ValBaseCalculoPIS_nfts") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValBaseCalculoPIS_nfts, "ValBaseCalculoPIS_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("ValBaseCalculoPIS_nfts")
            Else
                Me.ValBaseCalculoPIS_nfts = Me.SetDoubleAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_PorcPIS_nfts As String
        Get

            If Me.IsColumnNull("PorcPIS_nfts") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcPIS_nfts, "PorcPIS_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("PorcPIS_nfts")
            Else
                Me.PorcPIS_nfts = Me.SetDoubleAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' PIS origin, another Byte column. Reads and writes use the Byte helpers, not the Double ones
    ''' used by its neighbours.
    ''' </summary>
    Public Overridable Property s_OrigemBaseCalcPIS_nfts As String
        Get

            If Me.IsColumnNull("OrigemBaseCalcPIS_nfts") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.OrigemBaseCalcPIS_nfts, "OrigemBaseCalcPIS_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("OrigemBaseCalcPIS_nfts")
            Else
                Me.OrigemBaseCalcPIS_nfts = Me.SetByteAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_ValPIS_nfts As String
        Get

            If Me.IsColumnNull("ValPIS_nfts") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValPIS_nfts, "ValPIS_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("ValPIS_nfts")
            Else
                Me.ValPIS_nfts = Me.SetDoubleAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' PIS deduct flag: three-state text (true, false, or "" for null) backed by a Boolean column.
    ''' </summary>
    Public Overridable Property s_DeduzirNfPIS_nfts As String
        Get

            If Me.IsColumnNull("DeduzirNfPIS_nfts") Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(fields.DeduzirNfPIS_nfts, "DeduzirNfPIS_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("DeduzirNfPIS_nfts")
            Else
                Me.DeduzirNfPIS_nfts = Me.SetBooleanAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' The COFINS group repeats the same six-property layout as the IRRF and PIS groups.
    ''' </summary>
    Public Overridable Property s_PorcBaseCalculoCOFINS_nfts As String
        Get

            If Me.IsColumnNull("PorcBaseCalculoCOFINS_nfts") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcBaseCalculoCOFINS_nfts, "PorcBaseCalculoCOFINS_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("PorcBaseCalculoCOFINS_nfts")
            Else
                Me.PorcBaseCalculoCOFINS_nfts = Me.SetDoubleAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_ValBaseCalculoCOFINS_nfts As String
        Get

            If Me.IsColumnNull("ValBaseCalculoCOFINS_nfts") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValBaseCalculoCOFINS_nfts, "ValBaseCalculoCOFINS_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("ValBaseCalculoCOFINS_nfts")
            Else
                ' ValBaseCalculoCOFINS_nfts receives the Double that SetDoubleAsString produces
                ' from the text.
                Me.ValBaseCalculoCOFINS_nfts = Me.SetDoubleAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_PorcCOFINS_nfts As String
        Get

            If Me.IsColumnNull("PorcCOFINS_nfts") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcCOFINS_nfts, "PorcCOFINS_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("PorcCOFINS_nfts")
            Else
                Me.PorcCOFINS_nfts = Me.SetDoubleAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' COFINS origin Byte column, with the same null-to-empty mapping.
    ''' </summary>
    Public Overridable Property s_OrigemBaseCalcCOFINS_nfts As String
        Get

            If Me.IsColumnNull("OrigemBaseCalcCOFINS_nfts") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.OrigemBaseCalcCOFINS_nfts, "OrigemBaseCalcCOFINS_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("OrigemBaseCalcCOFINS_nfts")
            Else
                Me.OrigemBaseCalcCOFINS_nfts = Me.SetByteAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_ValCOFINS_nfts As String
        Get

            If Me.IsColumnNull("ValCOFINS_nfts") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValCOFINS_nfts, "ValCOFINS_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("ValCOFINS_nfts")
            Else
                Me.ValCOFINS_nfts = Me.SetDoubleAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' COFINS deduct flag. An empty assignment stores null, not false, so a later read returns ""
    ''' rather than the helper's false text.
    ''' </summary>
    Public Overridable Property s_DeduzirNfCOFINS_nfts As String
        Get

            If Me.IsColumnNull("DeduzirNfCOFINS_nfts") Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(fields.DeduzirNfCOFINS_nfts, "DeduzirNfCOFINS_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("DeduzirNfCOFINS_nfts")
            Else
                Me.DeduzirNfCOFINS_nfts = Me.SetBooleanAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' The CSSL group keeps the same six-property order. The column names carry the CSSL suffix
    ''' exactly as written, and the literals must keep matching the fields members.
    ''' </summary>
    Public Overridable Property s_PorcBaseCalculoCSSL_nfts As String
        Get

            If Me.IsColumnNull("PorcBaseCalculoCSSL_nfts") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcBaseCalculoCSSL_nfts, "PorcBaseCalculoCSSL_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("PorcBaseCalculoCSSL_nfts")
            Else
                Me.PorcBaseCalculoCSSL_nfts = Me.SetDoubleAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_ValBaseCalculoCSSL_nfts As String
        Get

            If Me.IsColumnNull("ValBaseCalculoCSSL_nfts") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValBaseCalculoCSSL_nfts, "ValBaseCalculoCSSL_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("ValBaseCalculoCSSL_nfts")
            Else
                Me.ValBaseCalculoCSSL_nfts = Me.SetDoubleAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_PorcCSSL_nfts As String
        Get

            If Me.IsColumnNull("PorcCSSL_nfts") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcCSSL_nfts, "PorcCSSL_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("PorcCSSL_nfts")
            Else
                Me.PorcCSSL_nfts = Me.SetDoubleAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' CSSL origin, read and written with the Byte helpers.
    ''' </summary>
    Public Overridable Property s_OrigemBaseCalcCSSL_nfts As String
        Get

            If Me.IsColumnNull("OrigemBaseCalcCSSL_nfts") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.OrigemBaseCalcCSSL_nfts, "OrigemBaseCalcCSSL_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("OrigemBaseCalcCSSL_nfts")
            Else
                Me.OrigemBaseCalcCSSL_nfts = Me.SetByteAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_ValCSSL_nfts As String
        Get

            If Me.IsColumnNull("ValCSSL_nfts") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValCSSL_nfts, "ValCSSL_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("ValCSSL_nfts")
            Else
                Me.ValCSSL_nfts = Me.SetDoubleAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' CSSL deduct flag, a nullable Boolean in text form.
    ''' </summary>
    Public Overridable Property s_DeduzirNfCSSL_nfts As String
        Get

            If Me.IsColumnNull("DeduzirNfCSSL_nfts") Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(fields.DeduzirNfCSSL_nfts, "DeduzirNfCSSL_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("DeduzirNfCSSL_nfts")
            Else
                Me.DeduzirNfCSSL_nfts = Me.SetBooleanAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' The INSS group is the last of the five tax groups and follows the same layout.
    ''' </summary>
    Public Overridable Property s_PorcBaseCalculoINSS_nfts As String
        Get

            If Me.IsColumnNull("PorcBaseCalculoINSS_nfts") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcBaseCalculoINSS_nfts, "PorcBaseCalculoINSS_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("PorcBaseCalculoINSS_nfts")
            Else
                Me.PorcBaseCalculoINSS_nfts = Me.SetDoubleAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_ValBaseCalculoINSS_nfts As String
        Get

            If Me.IsColumnNull("ValBaseCalculoINSS_nfts") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValBaseCalculoINSS_nfts, "ValBaseCalculoINSS_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("ValBaseCalculoINSS_nfts")
            Else
                Me.ValBaseCalculoINSS_nfts = Me.SetDoubleAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_PorcINSS_nfts As String
        Get

            If Me.IsColumnNull("PorcINSS_nfts") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcINSS_nfts, "PorcINSS_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("PorcINSS_nfts")
            Else
                Me.PorcINSS_nfts = Me.SetDoubleAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' INSS origin Byte column. Null reads as "", and "" or Nothing writes null.
    ''' </summary>
    Public Overridable Property s_OrigemBaseCalcINSS_nfts As String
        Get

            If Me.IsColumnNull("OrigemBaseCalcINSS_nfts") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.OrigemBaseCalcINSS_nfts, "OrigemBaseCalcINSS_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("OrigemBaseCalcINSS_nfts")
            Else
                Me.OrigemBaseCalcINSS_nfts = Me.SetByteAsString(value)
            End If

        End Set
    End Property

    Public Overridable Property s_ValINSS_nfts As String
        Get

            If Me.IsColumnNull("ValINSS_nfts") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValINSS_nfts, "ValINSS_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("ValINSS_nfts")
            Else
                Me.ValINSS_nfts = Me.SetDoubleAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' INSS deduct flag, using the same three-state Boolean mapping as the other deduct flags.
    ''' </summary>
    Public Overridable Property s_DeduzirNfINSS_nfts As String
        Get

            If Me.IsColumnNull("DeduzirNfINSS_nfts") Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(fields.DeduzirNfINSS_nfts, "DeduzirNfINSS_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("DeduzirNfINSS_nfts")
            Else
                Me.DeduzirNfINSS_nfts = Me.SetBooleanAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Social-benefits value, a standalone nullable Double column outside the per-tax groups.
    ''' </summary>
    Public Overridable Property s_ValBenSociais_nfts As String
        Get

            If Me.IsColumnNull("ValBenSociais_nfts") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValBenSociais_nfts, "ValBenSociais_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("ValBenSociais_nfts")
            Else
                Me.ValBenSociais_nfts = Me.SetDoubleAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Discount value column, a nullable Double. The empty-string check is the only way to clear it
    ''' through this property.
    ''' </summary>
    Public Overridable Property s_ValDesconto_nfts As String
        Get

            If Me.IsColumnNull("ValDesconto_nfts") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValDesconto_nfts, "ValDesconto_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("ValDesconto_nfts")
            Else
                Me.ValDesconto_nfts = Me.SetDoubleAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Boolean flag column that stands on its own rather than in a tax group. It maps null, true
    ''' and false to three text states like the deduct flags.
    ''' </summary>
    Public Overridable Property s_IncideDescTotServ_nfts As String
        Get

            If Me.IsColumnNull("IncideDescTotServ_nfts") Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(fields.IncideDescTotServ_nfts, "IncideDescTotServ_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("IncideDescTotServ_nfts")
            Else
                Me.IncideDescTotServ_nfts = Me.SetBooleanAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Tax-code column stored as a string. The value still goes through GetStringAsString and
    ''' SetStringAsString, so an empty code cannot be stored this way: assigning "" nulls the column
    ''' instead.
    ''' </summary>
    Public Overridable Property s_CodImpostoIRRF_nfts As String
        Get

            If Me.IsColumnNull("CodImpostoIRRF_nfts") Then
                Return String.Empty
            Else
                ' GetStringAsString yields the stored code's text. Because a null column returns
                ' "" before this line runs, a caller reading "" cannot tell a null column from a
                ' stored empty string.
                Return Me.GetStringAsString(Me.GetField(fields.CodImpostoIRRF_nfts, "CodImpostoIRRF_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("CodImpostoIRRF_nfts")
            Else
                ' Non-empty code text passes through SetStringAsString before it reaches
                ' CodImpostoIRRF_nfts.
                Me.CodImpostoIRRF_nfts = Me.SetStringAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' PIS tax code, using the same string-to-string mapping as the IRRF code.
    ''' </summary>
    Public Overridable Property s_CodImpostoPIS_nfts As String
        Get

            If Me.IsColumnNull("CodImpostoPIS_nfts") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.CodImpostoPIS_nfts, "CodImpostoPIS_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("CodImpostoPIS_nfts")
            Else
                Me.CodImpostoPIS_nfts = Me.SetStringAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' COFINS tax code, the last of the three tax-code properties here, which cover IRRF, PIS and
    ''' COFINS only. It uses the same null-on-empty rule.
    ''' </summary>
    Public Overridable Property s_CodImpostoCOFINS_nfts As String
        Get

            If Me.IsColumnNull("CodImpostoCOFINS_nfts") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.CodImpostoCOFINS_nfts, "CodImpostoCOFINS_nfts"))
            End If

        End Get
        Set(ByVal value As String)

            If String.Empty = value Then
                Me.SetColumnNull("CodImpostoCOFINS_nfts")
            Else
                ' SetStringAsString converts the text before it is assigned to
                ' CodImpostoCOFINS_nfts.
                Me.CodImpostoCOFINS_nfts = Me.SetStringAsString(value)
            End If

        End Set
    End Property

#End Region

#End Region


End Class
