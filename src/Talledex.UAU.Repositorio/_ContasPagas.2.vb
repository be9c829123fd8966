' Exposes the columns of a payments record as properties on a partial, abstract entity built on
' SqlClientEntity. Every property reaches its column through the base class. It passes GetField
' both the matching member of fields and the column name as a literal, then hands the result to a
' type-specific Get or Set helper. The first group works directly in each column's own type. The
' s_ properties give a string view of further columns: a null column reads as an empty string, an
' empty string writes a null, and any other text is converted and stored through the typed
' property of the same name without the prefix.
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient

Partial Public MustInherit Class _ContasPagas
    Inherits SqlClientEntity

    ''' <summary>
    ''' Getter and setter look the column up with the same fields member and the same literal name,
    ''' so both sides address one field. Renaming either the member or the literal means changing
    ''' both calls together. No null test is made here, so a null column yields whatever GetDateTime
    ''' gives for it.
    ''' </summary>
    Public Overridable Property DataVencParc_Pag() As DateTime
        Get
            Return (Me.GetDateTime(Me.GetField(Me.fields.DataVencParc_Pag, "DataVencParc_Pag")))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(Me.fields.DataVencParc_Pag, "DataVencParc_Pag"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text is handed to SetString unchanged. Unlike the s_ properties, an empty string here is not
    ''' turned into a null.
    ''' </summary>
    Public Overridable Property HistLancPago_Pag() As String
        Get
            Return (Me.GetString(Me.GetField(Me.fields.HistLancPago_Pag, "HistLancPago_Pag")))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.HistLancPago_Pag, "HistLancPago_Pag"), Value)
        End Set
    End Property

    Public Overridable Property AutenticaPgtoElet_Pag() As String
        Get
            Return (Me.GetString(Me.GetField(Me.fields.AutenticaPgtoElet_Pag, "AutenticaPgtoElet_Pag")))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.AutenticaPgtoElet_Pag, "AutenticaPgtoElet_Pag"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The literal "TipoPagParc_pag" ends in lowercase pag while fields.TipoPagParc_pag matches it.
    ''' The case used in these literals differs from column to column, so each one must be copied
    ''' exactly when a property is added or renamed.
    ''' </summary>
    Public Overridable Property TipoPagParc_pag() As String
        Get
            Return (Me.GetString(Me.GetField(Me.fields.TipoPagParc_pag, "TipoPagParc_pag")))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.TipoPagParc_pag, "TipoPagParc_pag"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Declared as Byte, so a wider number converted into this property overflows outside 0 to 255
    ''' before SetByte is reached.
    ''' </summary>
    Public Overridable Property StatusBoleto_pag() As Byte
        Get
            Return (Me.GetByte(Me.GetField(Me.fields.StatusBoleto_pag, "StatusBoleto_pag")))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(Me.fields.StatusBoleto_pag, "StatusBoleto_pag"), Value)
        End Set
    End Property

    Public Overridable Property CodigoBarra_pag() As String
        Get
            Return (Me.GetString(Me.GetField(Me.fields.CodigoBarra_pag, "CodigoBarra_pag")))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.CodigoBarra_pag, "CodigoBarra_pag"), Value)
        End Set
    End Property

    Public Overridable Property NossoNumero_pag() As String
        Get
            Return (Me.GetString(Me.GetField(Me.fields.NossoNumero_pag, "NossoNumero_pag")))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.NossoNumero_pag, "NossoNumero_pag"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same lookup and typed helper pattern as the other date columns. A value assigned here goes
    ''' straight to SetDateTime with no check against the other dates on the record.
    ''' </summary>
    Public Overridable Property DataPag_pag() As DateTime
        Get
            Return (Me.GetDateTime(Me.GetField(Me.fields.DataPag_pag, "DataPag_pag")))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(Me.fields.DataPag_pag, "DataPag_pag"), Value)
        End Set
    End Property

    Public Overridable Property ConvenioConta_pag() As String
        Get
            Return (Me.GetString(Me.GetField(Me.fields.ConvenioConta_pag, "ConvenioConta_pag")))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.ConvenioConta_pag, "ConvenioConta_pag"), Value)
        End Set
    End Property

    Public Overridable Property DataAprovEmissao_pag() As DateTime
        Get
            Return (Me.GetDateTime(Me.GetField(Me.fields.DataAprovEmissao_pag, "DataAprovEmissao_pag")))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(Me.fields.DataAprovEmissao_pag, "DataAprovEmissao_pag"), Value)
        End Set
    End Property

    Public Overridable Property UsrAprovEmissao_pag() As String
        Get
            Return (Me.GetString(Me.GetField(Me.fields.UsrAprovEmissao_pag, "UsrAprovEmissao_pag")))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.UsrAprovEmissao_pag, "UsrAprovEmissao_pag"), Value)
        End Set
    End Property

    Public Overridable Property DataInicioCorrecao_Pag() As DateTime
        Get
            Return (Me.GetDateTime(Me.GetField(Me.fields.DataInicioCorrecao_Pag, "DataInicioCorrecao_Pag")))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(Me.fields.DataInicioCorrecao_Pag, "DataInicioCorrecao_Pag"), Value)
        End Set
    End Property

    Public Overridable Property IndiceReajuste_pag() As String
        Get
            Return (Me.GetString(Me.GetField(Me.fields.IndiceReajuste_pag, "IndiceReajuste_pag")))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.IndiceReajuste_pag, "IndiceReajuste_pag"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean columns go through GetBoolean and SetBoolean, so callers see True or False rather
    ''' than the stored representation.
    ''' </summary>
    Public Overridable Property EnviadoComoRiscoSacado_pag() As Boolean
        Get
            Return (Me.GetBoolean(Me.GetField(Me.fields.EnviadoComoRiscoSacado_pag, "EnviadoComoRiscoSacado_pag")))
        End Get
        Set(ByVal Value As Boolean)
            Me.SetBoolean(Me.GetField(Me.fields.EnviadoComoRiscoSacado_pag, "EnviadoComoRiscoSacado_pag"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column. The value passes to SetInteger without range or sign checks in this class.
    ''' </summary>
    Public Overridable Property CodPesNovoBeneficiario_pag() As Integer
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.CodPesNovoBeneficiario_pag, "CodPesNovoBeneficiario_pag"))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(Me.fields.CodPesNovoBeneficiario_pag, "CodPesNovoBeneficiario_pag"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Plain text with the same direct path as HistLancPago_Pag, so an empty string is stored as
    ''' given.
    ''' </summary>
    Public Overridable Property PixCopiaCola_pag() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.PixCopiaCola_pag, "PixCopiaCola_pag"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.PixCopiaCola_pag, "PixCopiaCola_pag"), Value)
        End Set
    End Property

    Public Overridable Property PixTxid_pag() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.PixTxid_pag, "PixTxid_pag"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.PixTxid_pag, "PixTxid_pag"), Value)
        End Set
    End Property

    ''' <summary>
    ''' From here on each property is a string facade over a typed property. The getter checks for
    ''' null before converting, and the setter decides between nulling the column and converting the
    ''' text.
    ''' </summary>
    Public Overridable Property s_NumProc_Pag() As String
        Get
            ' The null test comes first and uses only the column name, so GetIntegerAsString is
            ' never called on a null value.
            If Me.IsColumnNull("NumProc_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetIntegerAsString(Me.GetField(Me.fields.NumProc_Pag, "NumProc_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's = on strings treats Nothing as equal to String.Empty, so assigning Nothing also
            ' nulls the column. Text made only of spaces is not empty and goes on to conversion.
            If (String.Empty = Value) Then
                Me.SetColumnNull("NumProc_Pag")
            Else
                ' Assigns through the typed NumProc_Pag property, so whatever that setter does
                ' also runs here. For example, s_NumProc_Pag = "42" stores what SetIntegerAsString
                ' returns for "42". s_NumProc_Pag = "" calls SetColumnNull, and reading the
                ' property back then gives "".
                Me.NumProc_Pag = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column viewed as text. The literal "Empresa_pag" appears in IsColumnNull, GetField and
    ''' SetColumnNull, and all three must name the same column for the null test and the read to
    ''' agree.
    ''' </summary>
    Public Overridable Property s_Empresa_pag() As String
        Get
            If Me.IsColumnNull("Empresa_pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetShortAsString(Me.GetField(Me.fields.Empresa_pag, "Empresa_pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("Empresa_pag")
            Else
                Me.Empresa_pag = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern with the Short helpers. A null column reads as "" and never as "0", so callers
    ''' can tell an unset value apart from zero.
    ''' </summary>
    Public Overridable Property s_NumParc_Pag() As String
        Get
            If Me.IsColumnNull("NumParc_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetShortAsString(Me.GetField(Me.fields.NumParc_Pag, "NumParc_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("NumParc_Pag")
            Else
                Me.NumParc_Pag = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is text, yet the empty-to-null rule still applies. This accessor therefore can
    ''' never store an empty string: "" always becomes a null, and a null always reads back as "".
    ''' </summary>
    Public Overridable Property s_ObraProc_Pag() As String
        Get
            If Me.IsColumnNull("ObraProc_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetStringAsString(Me.GetField(Me.fields.ObraProc_Pag, "ObraProc_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("ObraProc_Pag")
            Else
                Me.ObraProc_Pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short helpers again. Because the setter writes through BancoProc_Pag, a string that
    ''' SetShortAsString cannot convert fails there rather than in this property.
    ''' </summary>
    Public Overridable Property s_BancoProc_Pag() As String
        Get
            If Me.IsColumnNull("BancoProc_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetShortAsString(Me.GetField(Me.fields.BancoProc_Pag, "BancoProc_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("BancoProc_Pag")
            Else
                Me.BancoProc_Pag = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column with the same round trip as s_ObraProc_Pag. "" and Nothing both become null.
    ''' </summary>
    Public Overridable Property s_NumChq_Pag() As String
        Get
            If Me.IsColumnNull("NumChq_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetStringAsString(Me.GetField(Me.fields.NumChq_Pag, "NumChq_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("NumChq_Pag")
            Else
                Me.NumChq_Pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Another text facade. Reading a null and reading a value stored as "" cannot both happen,
    ''' because this setter never stores "".
    ''' </summary>
    Public Overridable Property s_Cap_Pag() As String
        Get
            If Me.IsColumnNull("Cap_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetStringAsString(Me.GetField(Me.fields.Cap_Pag, "Cap_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("Cap_Pag")
            Else
                Me.Cap_Pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer facade, the same conversion path as s_NumProc_Pag but for CodForn_Pag.
    ''' </summary>
    Public Overridable Property s_CodForn_Pag() As String
        Get
            If Me.IsColumnNull("CodForn_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetIntegerAsString(Me.GetField(Me.fields.CodForn_Pag, "CodForn_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("CodForn_Pag")
            Else
                Me.CodForn_Pag = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text facade for Conta_Pag.
    ''' </summary>
    Public Overridable Property s_Conta_Pag() As String
        Get
            If Me.IsColumnNull("Conta_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetStringAsString(Me.GetField(Me.fields.Conta_Pag, "Conta_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("Conta_Pag")
            Else
                Me.Conta_Pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text facade for User_Pag. Clearing it with "" leaves the column null rather than blank.
    ''' </summary>
    Public Overridable Property s_User_Pag() As String
        Get
            If Me.IsColumnNull("User_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetStringAsString(Me.GetField(Me.fields.User_Pag, "User_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("User_Pag")
            Else
                Me.User_Pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Dates cross as text in both directions. GetDateTimeAsString formats the stored value, and
    ''' SetDateTimeAsString turns the given text back into the value assigned to DataProc_Pag. Text
    ''' written here has to be in a form that helper accepts.
    ''' </summary>
    Public Overridable Property s_DataProc_Pag() As String
        Get
            If Me.IsColumnNull("DataProc_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetDateTimeAsString(Me.GetField(Me.fields.DataProc_Pag, "DataProc_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("DataProc_Pag")
            Else
                Me.DataProc_Pag = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte facade. The string goes through SetByteAsString before it reaches TipoProc_Pag, so
    ''' numbers outside the Byte range cannot be stored.
    ''' </summary>
    Public Overridable Property s_TipoProc_Pag() As String
        Get
            If Me.IsColumnNull("TipoProc_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetByteAsString(Me.GetField(Me.fields.TipoProc_Pag, "TipoProc_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("TipoProc_Pag")
            Else
                Me.TipoProc_Pag = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same date round trip as s_DataProc_Pag, applied to DataEmissao_Pag.
    ''' </summary>
    Public Overridable Property s_DataEmissao_Pag() As String
        Get
            If Me.IsColumnNull("DataEmissao_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetDateTimeAsString(Me.GetField(Me.fields.DataEmissao_Pag, "DataEmissao_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("DataEmissao_Pag")
            Else
                Me.DataEmissao_Pag = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double facade. The text produced by GetDoubleAsString is what SetDoubleAsString must accept
    ''' on the way back, so reading and writing through this pair is symmetric only if both helpers
    ''' use the same number format.
    ''' </summary>
    Public Overridable Property s_ValorProc_Pag() As String
        Get
            If Me.IsColumnNull("ValorProc_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetDoubleAsString(Me.GetField(Me.fields.ValorProc_Pag, "ValorProc_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("ValorProc_Pag")
            Else
                Me.ValorProc_Pag = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte facade for ProvisaoProc_Pag, with the same range limit as s_TipoProc_Pag.
    ''' </summary>
    Public Overridable Property s_ProvisaoProc_Pag() As String
        Get
            If Me.IsColumnNull("ProvisaoProc_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetByteAsString(Me.GetField(Me.fields.ProvisaoProc_Pag, "ProvisaoProc_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("ProvisaoProc_Pag")
            Else
                Me.ProvisaoProc_Pag = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Read and written with the Double helpers, like ValorProc_Pag and the AcrescParc_Pag and
    ''' DescParc_Pag pair, so it shares their number-format rule.
    ''' </summary>
    Public Overridable Property s_DocFiscal_Pag() As String
        Get
            If Me.IsColumnNull("DocFiscal_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetDoubleAsString(Me.GetField(Me.fields.DocFiscal_Pag, "DocFiscal_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("DocFiscal_Pag")
            Else
                Me.DocFiscal_Pag = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte facade. "" nulls Status_Pag instead of storing 0.
    ''' </summary>
    Public Overridable Property s_Status_Pag() As String
        Get
            If Me.IsColumnNull("Status_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetByteAsString(Me.GetField(Me.fields.Status_Pag, "Status_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("Status_Pag")
            Else
                Me.Status_Pag = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte facade for PrioProc_Pag. A null reads as "", so code that sorts or compares priorities
    ''' must handle the empty string.
    ''' </summary>
    Public Overridable Property s_PrioProc_Pag() As String
        Get
            If Me.IsColumnNull("PrioProc_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetByteAsString(Me.GetField(Me.fields.PrioProc_Pag, "PrioProc_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("PrioProc_Pag")
            Else
                Me.PrioProc_Pag = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text facade. This one and the next three share the same null mapping, so each can only be
    ''' cleared by assigning "" or Nothing.
    ''' </summary>
    Public Overridable Property s_UsrConfDt_Pag() As String
        Get
            If Me.IsColumnNull("UsrConfDt_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetStringAsString(Me.GetField(Me.fields.UsrConfDt_Pag, "UsrConfDt_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("UsrConfDt_Pag")
            Else
                Me.UsrConfDt_Pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text facade for UsrConfVl_Pag.
    ''' </summary>
    Public Overridable Property s_UsrConfVl_Pag() As String
        Get
            If Me.IsColumnNull("UsrConfVl_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetStringAsString(Me.GetField(Me.fields.UsrConfVl_Pag, "UsrConfVl_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("UsrConfVl_Pag")
            Else
                Me.UsrConfVl_Pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text facade for UsrConfQdade_Pag.
    ''' </summary>
    Public Overridable Property s_UsrConfQdade_Pag() As String
        Get
            If Me.IsColumnNull("UsrConfQdade_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetStringAsString(Me.GetField(Me.fields.UsrConfQdade_Pag, "UsrConfQdade_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("UsrConfQdade_Pag")
            Else
                Me.UsrConfQdade_Pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text facade for ConfProc_Pag.
    ''' </summary>
    Public Overridable Property s_ConfProc_Pag() As String
        Get
            If Me.IsColumnNull("ConfProc_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetStringAsString(Me.GetField(Me.fields.ConfProc_Pag, "ConfProc_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("ConfProc_Pag")
            Else
                Me.ConfProc_Pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text facade for TipoChq_Pag.
    ''' </summary>
    Public Overridable Property s_TipoChq_Pag() As String
        Get
            If Me.IsColumnNull("TipoChq_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetStringAsString(Me.GetField(Me.fields.TipoChq_Pag, "TipoChq_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("TipoChq_Pag")
            Else
                Me.TipoChq_Pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text facade for ChqNome_Pag. A blank name cannot be kept as "" and is stored as null.
    ''' </summary>
    Public Overridable Property s_ChqNome_Pag() As String
        Get
            If Me.IsColumnNull("ChqNome_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetStringAsString(Me.GetField(Me.fields.ChqNome_Pag, "ChqNome_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("ChqNome_Pag")
            Else
                Me.ChqNome_Pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double facade. A null and a stored 0 read differently: the null gives "", the zero gives
    ''' whatever GetDoubleAsString formats for 0.
    ''' </summary>
    Public Overridable Property s_AcrescParc_Pag() As String
        Get
            If Me.IsColumnNull("AcrescParc_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetDoubleAsString(Me.GetField(Me.fields.AcrescParc_Pag, "AcrescParc_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("AcrescParc_Pag")
            Else
                Me.AcrescParc_Pag = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double facade, the same rules as s_AcrescParc_Pag.
    ''' </summary>
    Public Overridable Property s_DescParc_Pag() As String
        Get
            If Me.IsColumnNull("DescParc_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetDoubleAsString(Me.GetField(Me.fields.DescParc_Pag, "DescParc_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("DescParc_Pag")
            Else
                Me.DescParc_Pag = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Last text facade, with the same null mapping as the others. Any new s_ property has to
    ''' repeat the column literal in all three places and route its setter through the typed
    ''' property to behave the same way.
    ''' </summary>
    Public Overridable Property s_IntExt_Pag() As String
        Get
            If Me.IsColumnNull("IntExt_Pag") Then
                Return (String.Empty)
            Else
                Return (Me.GetStringAsString(Me.GetField(Me.fields.IntExt_Pag, "IntExt_Pag")))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("IntExt_Pag")
            Else
                Me.IntExt_Pag = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

End Class
