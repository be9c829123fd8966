' Exposes the columns of a manifest record held by the SqlClientEntity base as typed and
' string-valued properties. Each typed property finds its column through GetField, passing both
' the matching member of fields and the column name as a literal, then reads or writes it with the
' base helper for that type. Each s_ property adds a text view on a column: a null column reads as
' String.Empty, an empty string writes a database null, and any other text is converted by a
' SetXAsString helper and stored through the typed property of the same base name. The class is
' MustInherit and Partial, so instances come only from derived classes, and other parts of the
' class can add members.
Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ManifestoEletronico
    Inherits SqlClientEntity

    ''' <summary>
    ''' Every typed property in this run follows one pattern: the getter and the setter call
    ''' GetField with the same fields member and the same literal, so reads and writes reach the
    ''' same column. Being Overridable, either accessor can be replaced in a derived class. The s_
    ''' wrappers further down write through typed properties, so an override of one of those also
    ''' sees the string-based writes for that column.
    ''' </summary>
    Public Overridable Property TipoAmbiente_me() As Byte
        Get
            ' No IsColumnNull check precedes this read, unlike the s_ getters, so what a null
            ' column yields here is decided by GetField and GetByte.
            Return GetByte(GetField(Me.fields.TipoAmbiente_me, "TipoAmbiente_me"))
        End Get
        Set(ByVal value As Byte)
            ' The value is a Byte, so it lies between 0 and 255. A caller holding a wider number
            ' must convert it first, and a value outside that range, such as CByte(300), raises an
            ' OverflowException before this setter runs.
            SetByte(GetField(Me.fields.TipoAmbiente_me, "TipoAmbiente_me"), value)
        End Set
    End Property
    ''' <summary>
    ''' String columns in this run go straight to GetString and SetString. This file has no s_
    ''' companion for them, so the empty-string-to-null mapping of the s_ properties does not apply,
    ''' and an empty string is passed to SetString as it is.
    ''' </summary>
    Public Overridable Property TipoEvento_me() As String
        Get
            Return GetString(GetField(Me.fields.TipoEvento_me, "TipoEvento_me"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(Me.fields.TipoEvento_me, "TipoEvento_me"), value)
        End Set
    End Property
    Public Overridable Property ReciboEntrega_me() As String
        Get
            Return GetString(GetField(Me.fields.ReciboEntrega_me, "ReciboEntrega_me"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(Me.fields.ReciboEntrega_me, "ReciboEntrega_me"), value)
        End Set
    End Property
    Public Overridable Property ObsMDFe_me() As String
        Get
            Return GetString(GetField(Me.fields.ObsMDFe_me, "ObsMDFe_me"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(Me.fields.ObsMDFe_me, "ObsMDFe_me"), value)
        End Set
    End Property
    ''' <summary>
    ''' Integer columns are exchanged as 32-bit Integer. A caller holding a Long or a Decimal must
    ''' convert first, and a value outside -2,147,483,648 to 2,147,483,647 fails in that conversion.
    ''' </summary>
    Public Overridable Property NumLote_me() As Integer
        Get
            Return GetInteger(GetField(Me.fields.NumLote_me, "NumLote_me"))
        End Get
        Set(ByVal value As Integer)
            SetInteger(GetField(Me.fields.NumLote_me, "NumLote_me"), value)
        End Set
    End Property
    Public Overridable Property UFVeiculo_me() As String
        Get
            Return GetString(GetField(Me.fields.UFVeiculo_me, "UFVeiculo_me"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(Me.fields.UFVeiculo_me, "UFVeiculo_me"), value)
        End Set
    End Property
    Public Overridable Property CodNacaoVeiculo_me() As String
        Get
            Return GetString(GetField(Me.fields.CodNacaoVeiculo_me, "CodNacaoVeiculo_me"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(Me.fields.CodNacaoVeiculo_me, "CodNacaoVeiculo_me"), value)
        End Set
    End Property
    ''' <summary>
    ''' The column name appears in each accessor both as a fields member and as a text literal. When
    ''' a column is renamed, both arguments must change together in the getter and the setter, or
    ''' the two arguments to GetField will disagree.
    ''' </summary>
    Public Overridable Property JustificativaCancelamento_me() As String
        Get
            Return GetString(GetField(Me.fields.JustificativaCancelamento_me, "JustificativaCancelamento_me"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(Me.fields.JustificativaCancelamento_me, "JustificativaCancelamento_me"), value)
        End Set
    End Property
    Public Overridable Property ReciboEntregaEvento_me() As String
        Get
            Return GetString(GetField(Me.fields.ReciboEntregaEvento_me, "ReciboEntregaEvento_me"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(Me.fields.ReciboEntregaEvento_me, "ReciboEntregaEvento_me"), value)
        End Set
    End Property
    Public Overridable Property UFCarregamento_me() As String
        Get
            Return GetString(GetField(Me.fields.UFCarregamento_me, "UFCarregamento_me"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(Me.fields.UFCarregamento_me, "UFCarregamento_me"), value)
        End Set
    End Property
    Public Overridable Property CodNacaoCarregamento_me() As String
        Get
            Return GetString(GetField(Me.fields.CodNacaoCarregamento_me, "CodNacaoCarregamento_me"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(Me.fields.CodNacaoCarregamento_me, "CodNacaoCarregamento_me"), value)
        End Set
    End Property
    Public Overridable Property ProtocoloAutorizacao_me() As String
        Get
            Return GetString(GetField(Me.fields.ProtocoloAutorizacao_me, "ProtocoloAutorizacao_me"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(Me.fields.ProtocoloAutorizacao_me, "ProtocoloAutorizacao_me"), value)
        End Set
    End Property
    Public Overridable Property CategoriaCombVeicular_me() As String
        Get
            Return GetString(GetField(Me.fields.CategoriaCombVeicular_me, "CategoriaCombVeicular_me"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(Me.fields.CategoriaCombVeicular_me, "CategoriaCombVeicular_me"), value)
        End Set
    End Property
    Public Overridable Property CodigoInternoVeiculoReboque_me() As String
        Get
            Return GetString(GetField(Me.fields.CodigoInternoVeiculoReboque_me, "CodigoInternoVeiculoReboque_me"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(Me.fields.CodigoInternoVeiculoReboque_me, "CodigoInternoVeiculoReboque_me"), value)
        End Set
    End Property
    Public Overridable Property PlacaVeiculoReboque_me() As String
        Get
            Return GetString(GetField(Me.fields.PlacaVeiculoReboque_me, "PlacaVeiculoReboque_me"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(Me.fields.PlacaVeiculoReboque_me, "PlacaVeiculoReboque_me"), value)
        End Set
    End Property
    Public Overridable Property RenavanVeiculoReboque_me() As String
        Get
            Return GetString(GetField(Me.fields.RenavanVeiculoReboque_me, "RenavanVeiculoReboque_me"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(Me.fields.RenavanVeiculoReboque_me, "RenavanVeiculoReboque_me"), value)
        End Set
    End Property
    Public Overridable Property TaraVeiculoReboque_me() As Integer
        Get
            Return GetInteger(GetField(Me.fields.TaraVeiculoReboque_me, "TaraVeiculoReboque_me"))
        End Get
        Set(ByVal value As Integer)
            SetInteger(GetField(Me.fields.TaraVeiculoReboque_me, "TaraVeiculoReboque_me"), value)
        End Set
    End Property
    Public Overridable Property CapacidadeKGVeiculoReboque_me() As Integer
        Get
            Return GetInteger(GetField(Me.fields.CapacidadeKGVeiculoReboque_me, "CapacidadeKGVeiculoReboque_me"))
        End Get
        Set(ByVal value As Integer)
            SetInteger(GetField(Me.fields.CapacidadeKGVeiculoReboque_me, "CapacidadeKGVeiculoReboque_me"), value)
        End Set
    End Property
    ''' <summary>
    ''' Volume is held as a whole number, like the kilogram capacity above. A caller converting a
    ''' fractional value with CInt gets banker's rounding, so 12.5 becomes 12 and 13.5 becomes 14
    ''' before reaching this setter.
    ''' </summary>
    Public Overridable Property CapacidadeM3VeiculoReboque_me() As Integer
        Get
            Return GetInteger(GetField(Me.fields.CapacidadeM3VeiculoReboque_me, "CapacidadeM3VeiculoReboque_me"))
        End Get
        Set(ByVal value As Integer)
            SetInteger(GetField(Me.fields.CapacidadeM3VeiculoReboque_me, "CapacidadeM3VeiculoReboque_me"), value)
        End Set
    End Property
    Public Overridable Property UFVeiculoReboque_me() As String
        Get
            Return GetString(GetField(Me.fields.UFVeiculoReboque_me, "UFVeiculoReboque_me"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(Me.fields.UFVeiculoReboque_me, "UFVeiculoReboque_me"), value)
        End Set
    End Property
    ''' <summary>
    ''' This is the last of the direct typed accessors. From here on, each property is an s_ wrapper
    ''' that adds null handling on top of a typed property.
    ''' </summary>
    Public Overridable Property TipoCarroceriaReboque_me() As String
        Get
            Return GetString(GetField(Me.fields.TipoCarroceriaReboque_me, "TipoCarroceriaReboque_me"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(Me.fields.TipoCarroceriaReboque_me, "TipoCarroceriaReboque_me"), value)
        End Set
    End Property


    ''' <summary>
    ''' On read, IsColumnNull is consulted first, so GetShortAsString only receives a non-null
    ''' column, and a null comes back as String.Empty. On write, a value equal to String.Empty
    ''' clears the column to null instead of being converted. VB's = on strings treats Nothing as
    ''' equal to an empty string, so assigning Nothing also clears the column.
    ''' </summary>
    Public Overridable Property s_Empresa_me() As String
        Get
            ' The null test uses the literal column name, while the read below uses GetField with
            ' both the fields member and the literal. The literal here must match the one given to
            ' GetField, or the test and the read would concern different columns.
            If IsColumnNull("Empresa_me") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(Me.fields.Empresa_me, "Empresa_me"))
            End If
        End Get
        Set(ByVal value As String)
            ' Only an exactly empty string maps to null. Text made of spaces, such as " ", is not
            ' equal to String.Empty, so it goes to SetShortAsString, and that helper decides what
            ' becomes of it.
            If String.Empty = value Then
                Me.SetColumnNull("Empresa_me")
            Else
                ' The converted value is assigned through the Empresa_me property rather than with
                ' a direct SetX call, so any logic in that property's setter also runs for string
                ' writes.
                Me.Empresa_me = Me.SetShortAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Example: setting s_Num_me to "" calls SetColumnNull("Num_me"), and a following read finds
    ''' IsColumnNull("Num_me") true and returns String.Empty, so the empty value round-trips.
    ''' Setting "17" instead skips the null branch and stores the result of SetIntegerAsString("17")
    ''' through Num_me.
    ''' </summary>
    Public Overridable Property s_Num_me() As String
        Get
            If IsColumnNull("Num_me") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.Num_me, "Num_me"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Num_me")
            Else
                Me.Num_me = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' NumMDFe_me is already text, yet it still goes through GetStringAsString and
    ''' SetStringAsString and keeps the same null mapping as the numeric wrappers. An empty string
    ''' written through this property therefore always becomes a database null, never an empty
    ''' value.
    ''' </summary>
    Public Overridable Property s_NumMDFe_me() As String
        Get
            If IsColumnNull("NumMDFe_me") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.NumMDFe_me, "NumMDFe_me"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumMDFe_me")
            Else
                Me.NumMDFe_me = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Dates travel as text both ways. GetDateTimeAsString sets the text form produced on read, and
    ''' SetDateTimeAsString sets the form accepted on write, so callers that parse or compare the
    ''' returned string must follow those helpers.
    ''' </summary>
    Public Overridable Property s_DataEmis_me() As String
        Get
            If IsColumnNull("DataEmis_me") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataEmis_me, "DataEmis_me"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataEmis_me")
            Else
                ' A blank date clears DataEmis_me to null rather than storing a default date. Any
                ' non-empty text is handed to SetDateTimeAsString, which decides how it is parsed.
                Me.DataEmis_me = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_DataViagem_me() As String
        Get
            If IsColumnNull("DataViagem_me") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataViagem_me, "DataViagem_me"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataViagem_me")
            Else
                Me.DataViagem_me = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumMnf_me() As String
        Get
            If IsColumnNull("NumMnf_me") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumMnf_me, "NumMnf_me"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumMnf_me")
            Else
                Me.NumMnf_me = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Serie_me() As String
        Get
            If IsColumnNull("Serie_me") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Serie_me, "Serie_me"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Serie_me")
            Else
                Me.Serie_me = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This wrapper has the same null mapping as the others, with conversion done by the byte
    ''' helpers. The s_TipoTransportador_me and s_TipoPes_me wrappers below use the same pair.
    ''' </summary>
    Public Overridable Property s_TipoEmitente_me() As String
        Get
            If IsColumnNull("TipoEmitente_me") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.TipoEmitente_me, "TipoEmitente_me"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("TipoEmitente_me")
            Else
                Me.TipoEmitente_me = Me.SetByteAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_TipoTransportador_me() As String
        Get
            If IsColumnNull("TipoTransportador_me") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.TipoTransportador_me, "TipoTransportador_me"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("TipoTransportador_me")
            Else
                Me.TipoTransportador_me = Me.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The descarregamento and emitente locations each pair a UF wrapper with a CodNacao wrapper.
    ''' Each setter touches only its own column, so clearing one through an empty string leaves the
    ''' other unchanged.
    ''' </summary>
    Public Overridable Property s_UFDescarregamento_me() As String
        Get
            If IsColumnNull("UFDescarregamento_me") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.UFDescarregamento_me, "UFDescarregamento_me"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("UFDescarregamento_me")
            Else
                Me.UFDescarregamento_me = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodNacaoDescarregamento_me() As String
        Get
            If IsColumnNull("CodNacaoDescarregamento_me") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CodNacaoDescarregamento_me, "CodNacaoDescarregamento_me"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CodNacaoDescarregamento_me")
            Else
                Me.CodNacaoDescarregamento_me = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_UFEmitente_me() As String
        Get
            If IsColumnNull("UFEmitente_me") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.UFEmitente_me, "UFEmitente_me"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("UFEmitente_me")
            Else
                Me.UFEmitente_me = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodNacaoEmitente_me() As String
        Get
            If IsColumnNull("CodNacaoEmitente_me") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CodNacaoEmitente_me, "CodNacaoEmitente_me"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CodNacaoEmitente_me")
            Else
                Me.CodNacaoEmitente_me = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This is integer-backed like s_Num_me. The two LogBrr columns are cleared and set
    ''' independently, so one may be null while the other holds a value.
    ''' </summary>
    Public Overridable Property s_NumBrrLogBrr_me() As String
        Get
            If IsColumnNull("NumBrrLogBrr_me") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumBrrLogBrr_me, "NumBrrLogBrr_me"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumBrrLogBrr_me")
            Else
                Me.NumBrrLogBrr_me = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumLogrLogBrr_me() As String
        Get
            If IsColumnNull("NumLogrLogBrr_me") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumLogrLogBrr_me, "NumLogrLogBrr_me"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumLogrLogBrr_me")
            Else
                Me.NumLogrLogBrr_me = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumEnd_me() As String
        Get
            If IsColumnNull("NumEnd_me") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.NumEnd_me, "NumEnd_me"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumEnd_me")
            Else
                Me.NumEnd_me = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Compl_me() As String
        Get
            If IsColumnNull("Compl_me") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Compl_me, "Compl_me"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Compl_me")
            Else
                Me.Compl_me = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The value is stored as text through the string helpers, so the formatting the caller
    ''' supplies reaches CNPJ_me through SetStringAsString. Only the exact empty string is treated
    ''' as absent.
    ''' </summary>
    Public Overridable Property s_CNPJ_me() As String
        Get
            If IsColumnNull("CNPJ_me") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CNPJ_me, "CNPJ_me"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CNPJ_me")
            Else
                Me.CNPJ_me = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_TipoPes_me() As String
        Get
            If IsColumnNull("TipoPes_me") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.TipoPes_me, "TipoPes_me"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("TipoPes_me")
            Else
                Me.TipoPes_me = Me.SetByteAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_InscrEst_me() As String
        Get
            If IsColumnNull("InscrEst_me") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.InscrEst_me, "InscrEst_me"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("InscrEst_me")
            Else
                Me.InscrEst_me = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_RNTRC_me() As String
        Get
            If IsColumnNull("RNTRC_me") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.RNTRC_me, "RNTRC_me"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("RNTRC_me")
            Else
                Me.RNTRC_me = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodAgendPorto_me() As String
        Get
            If IsColumnNull("CodAgendPorto_me") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CodAgendPorto_me, "CodAgendPorto_me"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CodAgendPorto_me")
            Else
                Me.CodAgendPorto_me = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' This is the last wrapper in the class. Each s_ property here keeps the same three steps:
    ''' IsColumnNull on read, SetColumnNull on an empty write, and otherwise conversion into the
    ''' typed property, using one literal column name throughout. A wrapper that skips a step breaks
    ''' the null round-trip the others give.
    ''' </summary>
    Public Overridable Property s_CodigoInternoVeiculo_me() As String
        Get
            If IsColumnNull("CodigoInternoVeiculo_me") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CodigoInternoVeiculo_me, "CodigoInternoVeiculo_me"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CodigoInternoVeiculo_me")
            Else
                Me.CodigoInternoVeiculo_me = Me.SetStringAsString(value)
            End If
        End Set
    End Property

End Class
