' Exposes each column of the entity row as a String property, so callers such as text-bound
' screens can read and write numeric, Boolean, integer and text values without handling nulls or
' conversions. Every s_ property follows one pattern. The getter returns String.Empty when
' IsColumnNull reports a null column, and otherwise reads the value with GetField and formats it
' with a base-class GetXAsString helper. The setter turns an empty string into SetColumnNull, and
' otherwise parses the text with the matching SetXAsString helper and assigns it through the typed
' property of the same name. The Where and Aggregate properties create their clause objects on
' first use, bind them to this entity, and return the cached instance on later calls.
Imports System.Data.SqlClient

Partial Public MustInherit Class _NotaFiscalEntTotalProduto
    Inherits UAU.DAL.SqlClientEntity

#Region "Persistence Properties"
    ''' <summary>
    ''' String view of the double column ValTotProd_nfetp: a null column reads as "" and writing ""
    ''' stores null, so "" and null are the same state through this property.
    ''' </summary>
    Public Overridable Property s_ValTotProd_nfetp() As String

        Get
            ' The null test runs before GetField, so the conversion helper never receives a null
            ' field value; a null column returns "" without reading the field at all.
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValTotProd_nfetp) Then
                Return String.Empty
            Else
                ' The read passes both the fields key and the ColumnNames entry to GetField, and
                ' the result is then formatted by GetDoubleAsString.
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValTotProd_nfetp, NotaFiscalEntTotalProduto.ColumnNames.ValTotProd_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so both "" and Nothing
            ' take the null branch, while " " goes on to the parser.
            If String.Empty = Value Then
                ' Clearing calls SetColumnNull directly rather than the typed ValTotProd_nfetp
                ' property, so any logic in that property's setter does not run when the column is
                ' nulled.
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValTotProd_nfetp)
            Else
                ' Non-empty text is converted by SetDoubleAsString and assigned through the typed
                ' property; how unparseable text such as "abc" is handled is decided by that
                ' helper.
                Me.ValTotProd_nfetp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-empty mapping for ValBaseIcms_nfetp; round trip example: setting
    ''' s_ValBaseIcms_nfetp = "" and reading it back returns "" through the IsColumnNull branch, not
    ''' through the formatter.
    ''' </summary>
    Public Overridable Property s_ValBaseIcms_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValBaseIcms_nfetp) Then
                Return String.Empty
            Else
                ' The fields key and the ColumnNames entry must name the same column; if they
                ' differ, the null check and the value read would target different columns.
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValBaseIcms_nfetp, NotaFiscalEntTotalProduto.ColumnNames.ValBaseIcms_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValBaseIcms_nfetp)
            Else
                ' Assigning through the typed property keeps one write path for values set as text
                ' and values set as numbers.
                Me.ValBaseIcms_nfetp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text wrapper for the double column ValIcms_nfetp; as Overridable, a derived entity can
    ''' replace the mapping for this one column.
    ''' </summary>
    Public Overridable Property s_ValIcms_nfetp() As String

        Get
            ' A null here yields "", so a caller cannot tell a null column from any stored value
            ' that GetDoubleAsString might itself format as "".
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValIcms_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValIcms_nfetp, NotaFiscalEntTotalProduto.ColumnNames.ValIcms_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            ' Only the exact empty string clears the column; "0" is a value and is parsed, so zero
            ' and null stay distinct in storage.
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValIcms_nfetp)
            Else
                Me.ValIcms_nfetp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for ValBaseIcmsSub_nfetp, built on the same three-name pattern of s_
    ''' property, typed property and column name.
    ''' </summary>
    Public Overridable Property s_ValBaseIcmsSub_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValBaseIcmsSub_nfetp) Then
                Return String.Empty
            Else
                ' The double formatting comes from the base class, so the text shape (decimal
                ' separator, digits) is the same for every double column of this entity.
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValBaseIcmsSub_nfetp, NotaFiscalEntTotalProduto.ColumnNames.ValBaseIcmsSub_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValBaseIcmsSub_nfetp)
            Else
                ' Writing parsed text goes through Me.ValBaseIcmsSub_nfetp, so the column stops
                ' being null once the typed setter stores the value.
                Me.ValBaseIcmsSub_nfetp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for ValIcmsSub_nfetp; the null check and the read use the same ColumnNames
    ''' entry.
    ''' </summary>
    Public Overridable Property s_ValIcmsSub_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValIcmsSub_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValIcmsSub_nfetp, NotaFiscalEntTotalProduto.ColumnNames.ValIcmsSub_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValIcmsSub_nfetp)
            Else
                ' Parse and store the value; text that round-trips through GetDoubleAsString is
                ' the form this setter is meant to accept back.
                Me.ValIcmsSub_nfetp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for the double column ValFrete_nfetp; empty maps to null in both directions.
    ''' </summary>
    Public Overridable Property s_ValFrete_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValFrete_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValFrete_nfetp, NotaFiscalEntTotalProduto.ColumnNames.ValFrete_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValFrete_nfetp)
            Else
                ' Parsed by SetDoubleAsString before it reaches the typed property, which
                ' therefore receives a converted value rather than raw text.
                Me.ValFrete_nfetp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for ValSeguro_nfetp; same getter and setter rules as the other double
    ''' columns.
    ''' </summary>
    Public Overridable Property s_ValSeguro_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValSeguro_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValSeguro_nfetp, NotaFiscalEntTotalProduto.ColumnNames.ValSeguro_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValSeguro_nfetp)
            Else
                ' Store the converted value through the typed property; the null branch above is
                ' the only way this property writes a null.
                Me.ValSeguro_nfetp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for the double column ValIpi_nfetp.
    ''' </summary>
    Public Overridable Property s_ValIpi_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValIpi_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValIpi_nfetp, NotaFiscalEntTotalProduto.ColumnNames.ValIpi_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValIpi_nfetp)
            Else
                Me.ValIpi_nfetp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for the Boolean column SomaTotNFIcmsSub_nfetp; besides "", the text it
    ''' accepts and returns is whatever GetBooleanAsString and SetBooleanAsString use.
    ''' </summary>
    Public Overridable Property s_SomaTotNFIcmsSub_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.SomaTotNFIcmsSub_nfetp) Then
                Return String.Empty
            Else
                ' A stored False is still a value and is formatted by GetBooleanAsString, so only
                ' a null column produces "".
                Return MyBase.GetBooleanAsString(Me.GetField(fields.SomaTotNFIcmsSub_nfetp, NotaFiscalEntTotalProduto.ColumnNames.SomaTotNFIcmsSub_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.SomaTotNFIcmsSub_nfetp)
            Else
                ' Converted by SetBooleanAsString and stored through the typed property; three
                ' states are possible: true, false and null (written as "").
                Me.SomaTotNFIcmsSub_nfetp = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for the Boolean column IncideIcmsFrete_nfetp, using the same Boolean helpers
    ''' as the other flag columns.
    ''' </summary>
    Public Overridable Property s_IncideIcmsFrete_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.IncideIcmsFrete_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(Me.GetField(fields.IncideIcmsFrete_nfetp, NotaFiscalEntTotalProduto.ColumnNames.IncideIcmsFrete_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.IncideIcmsFrete_nfetp)
            Else
                ' Any non-empty text, including " ", is handed to SetBooleanAsString; only "" or
                ' Nothing clears the flag to null.
                Me.IncideIcmsFrete_nfetp = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text wrapper for the Boolean column SomaTotNfFrete_nfetp.
    ''' </summary>
    Public Overridable Property s_SomaTotNfFrete_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.SomaTotNfFrete_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(Me.GetField(fields.SomaTotNfFrete_nfetp, NotaFiscalEntTotalProduto.ColumnNames.SomaTotNfFrete_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.SomaTotNfFrete_nfetp)
            Else
                Me.SomaTotNfFrete_nfetp = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text wrapper for the Boolean column IncideIcmsSeguro_nfetp.
    ''' </summary>
    Public Overridable Property s_IncideIcmsSeguro_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.IncideIcmsSeguro_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(Me.GetField(fields.IncideIcmsSeguro_nfetp, NotaFiscalEntTotalProduto.ColumnNames.IncideIcmsSeguro_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.IncideIcmsSeguro_nfetp)
            Else
                Me.IncideIcmsSeguro_nfetp = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text wrapper for the Boolean column SomaTotNfSeguro_nfetp.
    ''' </summary>
    Public Overridable Property s_SomaTotNfSeguro_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.SomaTotNfSeguro_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(Me.GetField(fields.SomaTotNfSeguro_nfetp, NotaFiscalEntTotalProduto.ColumnNames.SomaTotNfSeguro_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.SomaTotNfSeguro_nfetp)
            Else
                Me.SomaTotNfSeguro_nfetp = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text wrapper for the Boolean column IncideIcmsDespAcess_nfetp.
    ''' </summary>
    Public Overridable Property s_IncideIcmsDespAcess_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.IncideIcmsDespAcess_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(Me.GetField(fields.IncideIcmsDespAcess_nfetp, NotaFiscalEntTotalProduto.ColumnNames.IncideIcmsDespAcess_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.IncideIcmsDespAcess_nfetp)
            Else
                Me.IncideIcmsDespAcess_nfetp = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text wrapper for the Boolean column SomaTotNfDespAcess_nfetp.
    ''' </summary>
    Public Overridable Property s_SomaTotNfDespAcess_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.SomaTotNfDespAcess_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(Me.GetField(fields.SomaTotNfDespAcess_nfetp, NotaFiscalEntTotalProduto.ColumnNames.SomaTotNfDespAcess_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.SomaTotNfDespAcess_nfetp)
            Else
                Me.SomaTotNfDespAcess_nfetp = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for the double column ValDesconto_nfetp.
    ''' </summary>
    Public Overridable Property s_ValDesconto_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValDesconto_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValDesconto_nfetp, NotaFiscalEntTotalProduto.ColumnNames.ValDesconto_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValDesconto_nfetp)
            Else
                Me.ValDesconto_nfetp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for the double column ValDespAcess_nfetp.
    ''' </summary>
    Public Overridable Property s_ValDespAcess_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValDespAcess_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValDespAcess_nfetp, NotaFiscalEntTotalProduto.ColumnNames.ValDespAcess_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValDespAcess_nfetp)
            Else
                Me.ValDespAcess_nfetp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for the double column ValBaseIPI_nfetp; the column name's casing (IPI) must
    ''' match the ColumnNames and fields members exactly.
    ''' </summary>
    Public Overridable Property s_ValBaseIPI_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValBaseIPI_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValBaseIPI_nfetp, NotaFiscalEntTotalProduto.ColumnNames.ValBaseIPI_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValBaseIPI_nfetp)
            Else
                Me.ValBaseIPI_nfetp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for the double column ValBasePisCredito_nfetp.
    ''' </summary>
    Public Overridable Property s_ValBasePisCredito_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValBasePisCredito_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValBasePisCredito_nfetp, NotaFiscalEntTotalProduto.ColumnNames.ValBasePisCredito_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValBasePisCredito_nfetp)
            Else
                Me.ValBasePisCredito_nfetp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for the double column ValPisCredito_nfetp.
    ''' </summary>
    Public Overridable Property s_ValPisCredito_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValPisCredito_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValPisCredito_nfetp, NotaFiscalEntTotalProduto.ColumnNames.ValPisCredito_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValPisCredito_nfetp)
            Else
                Me.ValPisCredito_nfetp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for the double column ValBaseCofinsCredito_nfetp.
    ''' </summary>
    Public Overridable Property s_ValBaseCofinsCredito_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValBaseCofinsCredito_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValBaseCofinsCredito_nfetp, NotaFiscalEntTotalProduto.ColumnNames.ValBaseCofinsCredito_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValBaseCofinsCredito_nfetp)
            Else
                Me.ValBaseCofinsCredito_nfetp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for the double column ValCofinsCredito_nfetp.
    ''' </summary>
    Public Overridable Property s_ValCofinsCredito_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValCofinsCredito_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValCofinsCredito_nfetp, NotaFiscalEntTotalProduto.ColumnNames.ValCofinsCredito_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValCofinsCredito_nfetp)
            Else
                Me.ValCofinsCredito_nfetp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for the Boolean column IncideIPIFrete_nfetp.
    ''' </summary>
    Public Overridable Property s_IncideIPIFrete_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.IncideIPIFrete_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(Me.GetField(fields.IncideIPIFrete_nfetp, NotaFiscalEntTotalProduto.ColumnNames.IncideIPIFrete_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.IncideIPIFrete_nfetp)
            Else
                Me.IncideIPIFrete_nfetp = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for the Boolean column IncideIPISeguro_nfetp.
    ''' </summary>
    Public Overridable Property s_IncideIPISeguro_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.IncideIPISeguro_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(Me.GetField(fields.IncideIPISeguro_nfetp, NotaFiscalEntTotalProduto.ColumnNames.IncideIPISeguro_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.IncideIPISeguro_nfetp)
            Else
                Me.IncideIPISeguro_nfetp = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for the Boolean column IncideIPIDespAcess_nfetp.
    ''' </summary>
    Public Overridable Property s_IncideIPIDespAcess_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.IncideIPIDespAcess_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(Me.GetField(fields.IncideIPIDespAcess_nfetp, NotaFiscalEntTotalProduto.ColumnNames.IncideIPIDespAcess_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.IncideIPIDespAcess_nfetp)
            Else
                Me.IncideIPIDespAcess_nfetp = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for the Boolean column IncideIPIDesconto_nfetp.
    ''' </summary>
    Public Overridable Property s_IncideIPIDesconto_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.IncideIPIDesconto_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(Me.GetField(fields.IncideIPIDesconto_nfetp, NotaFiscalEntTotalProduto.ColumnNames.IncideIPIDesconto_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.IncideIPIDesconto_nfetp)
            Else
                Me.IncideIPIDesconto_nfetp = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property



    'Begin Reforma Tributaria
    Public Overridable Property s_ValBaseCBSIBS_nfetp() As String

        Get
            ' String wrapper for the double column ValBaseCBSIBS_nfetp, the first of the columns
            ' in the Reforma Tributaria block; it keeps the same null and conversion rules as the
            ' columns above.
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValBaseCBSIBS_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValBaseCBSIBS_nfetp, NotaFiscalEntTotalProduto.ColumnNames.ValBaseCBSIBS_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValBaseCBSIBS_nfetp)
            Else
                ' Converted with the double helper and assigned through the typed property, like
                ' the older double columns.
                Me.ValBaseCBSIBS_nfetp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for the double column ValCBS_nfetp.
    ''' </summary>
    Public Overridable Property s_ValCBS_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValCBS_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValCBS_nfetp, NotaFiscalEntTotalProduto.ColumnNames.ValCBS_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValCBS_nfetp)
            Else
                Me.ValCBS_nfetp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for the double column ValIBSUF_nfetp.
    ''' </summary>
    Public Overridable Property s_ValIBSUF_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValIBSUF_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValIBSUF_nfetp, NotaFiscalEntTotalProduto.ColumnNames.ValIBSUF_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValIBSUF_nfetp)
            Else
                Me.ValIBSUF_nfetp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for the double column ValIBSMunicipio_nfetp.
    ''' </summary>
    Public Overridable Property s_ValIBSMunicipio_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValIBSMunicipio_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValIBSMunicipio_nfetp, NotaFiscalEntTotalProduto.ColumnNames.ValIBSMunicipio_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.ValIBSMunicipio_nfetp)
            Else
                Me.ValIBSMunicipio_nfetp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for the integer column NumCimpCBS_nfetp, using GetIntegerAsString and
    ''' SetIntegerAsString instead of the double helpers.
    ''' </summary>
    Public Overridable Property s_NumCimpCBS_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.NumCimpCBS_nfetp) Then
                Return String.Empty
            Else
                ' A stored 0 is formatted by GetIntegerAsString, so "" comes only from a null
                ' column.
                Return MyBase.GetIntegerAsString(Me.GetField(fields.NumCimpCBS_nfetp, NotaFiscalEntTotalProduto.ColumnNames.NumCimpCBS_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.NumCimpCBS_nfetp)
            Else
                ' Non-empty text such as "12" is converted by SetIntegerAsString before the typed
                ' setter sees it; fractional or out-of-range text is left to that helper.
                Me.NumCimpCBS_nfetp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for the integer column NumCimpIBSUF_nfetp.
    ''' </summary>
    Public Overridable Property s_NumCimpIBSUF_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.NumCimpIBSUF_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.NumCimpIBSUF_nfetp, NotaFiscalEntTotalProduto.ColumnNames.NumCimpIBSUF_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.NumCimpIBSUF_nfetp)
            Else
                Me.NumCimpIBSUF_nfetp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for the integer column NumCimpIBSMun_nfetp.
    ''' </summary>
    Public Overridable Property s_NumCimpIBSMun_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.NumCimpIBSMun_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.NumCimpIBSMun_nfetp, NotaFiscalEntTotalProduto.ColumnNames.NumCimpIBSMun_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.NumCimpIBSMun_nfetp)
            Else
                Me.NumCimpIBSMun_nfetp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Wrapper for the text column CodImpostoCBS_nfetp: since "" is turned into null on write, an
    ''' empty string can never be stored through this property, only null.
    ''' </summary>
    Public Overridable Property s_CodImpostoCBS_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.CodImpostoCBS_nfetp) Then
                Return String.Empty
            Else
                ' Even a text column goes through GetStringAsString, so all s_ properties share
                ' one read path.
                Return MyBase.GetStringAsString(Me.GetField(fields.CodImpostoCBS_nfetp, NotaFiscalEntTotalProduto.ColumnNames.CodImpostoCBS_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.CodImpostoCBS_nfetp)
            Else
                ' Non-empty text passes through SetStringAsString and then the typed property.
                Me.CodImpostoCBS_nfetp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Wrapper for the text column CodImpostoIBSUF_nfetp; as with the CBS code, clearing it always
    ''' writes null.
    ''' </summary>
    Public Overridable Property s_CodImpostoIBSUF_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.CodImpostoIBSUF_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.CodImpostoIBSUF_nfetp, NotaFiscalEntTotalProduto.ColumnNames.CodImpostoIBSUF_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.CodImpostoIBSUF_nfetp)
            Else
                Me.CodImpostoIBSUF_nfetp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Wrapper for the text column CodImpostoIBSMun_nfetp; any space-only code is stored as given,
    ''' since only "" clears it.
    ''' </summary>
    Public Overridable Property s_CodImpostoIBSMun_nfetp() As String

        Get
            If IsColumnNull(NotaFiscalEntTotalProduto.ColumnNames.CodImpostoIBSMun_nfetp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.CodImpostoIBSMun_nfetp, NotaFiscalEntTotalProduto.ColumnNames.CodImpostoIBSMun_nfetp))
            End If
        End Get

        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(NotaFiscalEntTotalProduto.ColumnNames.CodImpostoIBSMun_nfetp)
            Else
                Me.CodImpostoIBSMun_nfetp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Lazily built filter clause bound to this entity; each call returns the same cached instance,
    ''' so conditions added through one reference are seen through every later call.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Create the clause only on first access and pass Me so it works against this entity;
            ' later calls skip construction.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

#End Region	'Where Clause

#Region "Aggregate Clause"
    ''' <summary>
    ''' Lazily built aggregate clause bound to this entity; like Where, it is created once and then
    ''' reused, so its settings persist on the entity between calls.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' First access creates the clause with Me; later accesses return the cached object
            ' unchanged.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region

End Class
