' Holds one invoice row as typed properties, either blank with "unset" markers or filled from a
' lookup by issuing company and RPS number through GerNotaFiscal. The parameterless constructor
' sets the markers by hand. The loading constructor runs the query and copies a subset of columns
' through ChecarValor, so database nulls become the same markers. It keeps the recordset so
' CarregouNotaFiscal can later report whether a row was found. Everything else is a plain property
' over a private backing field, and two of those fields are each shared by two properties.
Imports UAUADODB
Imports Talledex.UAU.Dal

Namespace NFSe
    ''' <summary>
    ''' Hides the class from COM callers even if the assembly as a whole is COM-visible.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class NFSeNotaFiscal

        ''' <summary>
        ''' Set only by the loading constructor and read afterwards by CarregouNotaFiscal; it stays
        ''' Nothing after the parameterless constructor.
        ''' </summary>
        Private RecordSet As Recordset

        ''' <summary>
        ''' Marks each field as unset: -1 for numeric codes and flags, an empty string for text, and
        ''' 0 for the emission environment.
        ''' </summary>
        Public Sub New()
            Me.Empresa_nfValue = -1
            Me.Num_nfValue = -1
            Me.NumNfAux_nfValue = ""
            Me.Status_nfValue = -1
            Me.EmpresaEscr_nfValue = -1
            Me.Serie_nfValue = ""
            Me.Especie_nfValue = ""
            Me.NfEletronica_nfValue = -1
            Me.Tipo_nfValue = -1
            Me.NumRPS_nfValue = ""
            Me.CodVerificacao_nfseValue = ""
            Me.NaturezaOperacao_nfseValue = ""
            Me.RegimeEspecialTributacao_nfseValue = ""
            Me.CodTributacaoMunicipio_nfseValue = ""
            Me.OptanteSimplesNacional_nfseValue = -1
            Me.IncetivadorCultural_nfseValue = -1
            Me.NumGuia_nfseValue = ""
            Me.Obs_nfValue = ""
            ' Assigning Nothing to a Date gives its default value, 01/01/0001 00:00, not a null.
            Me.DataQuitacaoGuia_nfseValue = Nothing
            Me.EmpresaNfSub_nfseValue = -1
            Me.NumNfSub_nfseValue = -1
            Me.AmbienteEmissao_nfseValue = 0
        End Sub

        ''' <summary>
        ''' Does not chain to the parameterless constructor, so any field it does not assign keeps
        ''' the plain type default (0, Nothing or the minimum date) rather than the -1/"" markers.
        ''' </summary>
        Public Sub New(ByVal EmpresaEscrituracao As Integer, ByVal NumeroRPS As String, Optional ByVal AmbienteEmissaoNFSe As Byte = 0)
            Dim objGerNota As New GerNotaFiscal
            Try
                ' CInt throws for a non-numeric RPS string and rounds a fractional one, so "12.5"
                ' becomes 12 under banker's rounding; the environment byte is passed through
                ' unchanged to filter the query.
                Me.RecordSet = objGerNota.ConsultarNotaFiscalPorNumeroRps(EmpresaEscrituracao, CInt(NumeroRPS), AmbienteEmissaoNFSe)
                ' When no row matches, the object is left with type defaults and the open
                ' recordset, which CarregouNotaFiscal uses to report the miss.
                If Me.RecordSet.EOF Then
                    Exit Sub
                Else
                    ' Only the columns read here are loaded; NumNfAux, Status, the verification
                    ' code, operation nature, special regime, municipal tax code, Simples Nacional
                    ' option, cultural incentive, guide number and guide payment date are left at
                    ' type defaults.
                    Me.Empresa_nfValue = ChecarValor(RecordSet.Fields("Empresa_nf").Value, -1)
                    Me.Num_nfValue = ChecarValor(RecordSet.Fields("Num_nf").Value, -1)
                    Me.Serie_nfValue = ChecarValor(RecordSet.Fields("Serie_nf").Value, "")
                    Me.EmpresaEscr_nfValue = ChecarValor(RecordSet.Fields("EmpresaEscr_nf").Value, -1)
                    Me.Especie_nfValue = ChecarValor(RecordSet.Fields("Especie_nf").Value, "")
                    Me.NfEletronica_nfValue = ChecarValor(RecordSet.Fields("NfEletronica_nf").Value, -1)
                    Me.NumRPS_nfValue = ChecarValor(RecordSet.Fields("NumRPS_nf").Value, "")
                    Me.Obs_nfValue = ChecarValor(RecordSet.Fields("Obs_nf").Value, "")
                    Me.Tipo_nfValue = ChecarValor(RecordSet.Fields("Tipo_nf").Value, -1)
                    Me.EmpresaNfSub_nfseValue = ChecarValor(RecordSet.Fields("EmpresaNfSub_nfse").Value, -1)
                    Me.NumNfSub_nfseValue = ChecarValor(RecordSet.Fields("NumNfSub_nfse").Value, -1)
                    ' A null environment column falls back to 0, matching the parameterless
                    ' constructor's default.
                    Me.AmbienteEmissao_nfseValue = ChecarValor(RecordSet.Fields("AmbienteEmissao_nfse").Value, 0)

                End If

            Catch ex As Exception
                ' Rethrows with the original stack trace, so query or conversion errors reach the
                ' caller unchanged.
                Throw
            End Try

        End Sub
        ''' <summary>
        ''' Backing fields for the invoice-level properties; Empresa_nfValue and Num_nfValue are
        ''' also exposed through Empresa_nfse and NumNf_nfse.
        ''' </summary>
        Dim Empresa_nfValue As Integer
        Dim Num_nfValue As Integer
        Dim NumNfAux_nfValue As String
        ''' <summary>
        ''' SByte so the -1 marker fits while the other values stay small.
        ''' </summary>
        Dim Status_nfValue As SByte
        Dim EmpresaEscr_nfValue As Integer
        Dim Serie_nfValue As String
        Dim Especie_nfValue As String
        Dim NfEletronica_nfValue As Integer
        Dim Tipo_nfValue As Integer
        Dim NumRPS_nfValue As String
        Dim Obs_nfValue As String

        ''' <summary>
        ''' Backing fields for the NFSe-specific properties; in the loading constructor only the
        ''' substitution pair and the environment are filled from the database.
        ''' </summary>
        Dim CodVerificacao_nfseValue As String
        Dim NaturezaOperacao_nfseValue As String
        Dim RegimeEspecialTributacao_nfseValue As String
        Dim CodTributacaoMunicipio_nfseValue As String
        Dim OptanteSimplesNacional_nfseValue As SByte
        Dim IncetivadorCultural_nfseValue As SByte
        Dim NumGuia_nfseValue As String
        Dim DataQuitacaoGuia_nfseValue As Date
        Dim EmpresaNfSub_nfseValue As Integer
        Dim NumNfSub_nfseValue As Integer
        Dim AmbienteEmissao_nfseValue As Integer

        ''' <summary>
        ''' Maps both Nothing and DBNull to the supplied fallback and returns any other value as is;
        ''' the Object result is converted implicitly to the target field's type, so a null Num_nf
        ''' ends up as the Integer -1.
        ''' </summary>
        Private Function ChecarValor(ByVal Valor As Object, ByVal Retorno As Object) As Object
            If Valor Is Nothing OrElse IsDBNull(Valor) Then
                Return Retorno
            Else
                Return Valor
            End If
        End Function

        ''' <summary>
        ''' True only when the loading constructor found a row; after the parameterless constructor
        ''' RecordSet is Nothing, so this call needs the loading constructor to have run first.
        ''' </summary>
        Public Function CarregouNotaFiscal() As Boolean
            Return Not Me.RecordSet.EOF()
        End Function

        ''' <summary>
        ''' Reads and writes the same field as Empresa_nfse, so setting either changes both.
        ''' </summary>
        Public Property Empresa_nf() As Integer
            Get
                Return Empresa_nfValue
            End Get
            Set(ByVal value As Integer)
                Empresa_nfValue = value
            End Set
        End Property

        ''' <summary>
        ''' Shares its field with NumNf_nfse.
        ''' </summary>
        Public Property Num_nf() As Integer
            Get
                Return Num_nfValue
            End Get
            Set(ByVal value As Integer)
                Num_nfValue = value
            End Set
        End Property
        Public Property NumNfAux_nf() As String
            Get
                Return NumNfAux_nfValue
            End Get
            Set(ByVal value As String)
                NumNfAux_nfValue = value
            End Set
        End Property
        ''' <summary>
        ''' Never filled by the loading constructor, so after a lookup it reads 0 unless a caller
        ''' sets it.
        ''' </summary>
        Public Property Status_nf() As SByte
            Get
                Return Status_nfValue
            End Get
            Set(ByVal value As SByte)
                Status_nfValue = value
            End Set
        End Property
        Public Property EmpresaEscr_nf() As Integer
            Get
                Return EmpresaEscr_nfValue
            End Get
            Set(ByVal value As Integer)
                EmpresaEscr_nfValue = value
            End Set
        End Property
        Public Property Serie_nf() As String
            Get
                Return Serie_nfValue
            End Get
            Set(ByVal value As String)
                Serie_nfValue = value
            End Set
        End Property
        Public Property Especie_nf() As String
            Get
                Return Especie_nfValue
            End Get
            Set(ByVal value As String)
                Especie_nfValue = value
            End Set
        End Property
        Public Property NfEletronica_nf() As Integer
            Get
                Return NfEletronica_nfValue
            End Get
            Set(ByVal value As Integer)
                NfEletronica_nfValue = value
            End Set
        End Property
        Public Property Tipo_nf() As Integer
            Get
                Return Tipo_nfValue
            End Get
            Set(ByVal value As Integer)
                Tipo_nfValue = value
            End Set
        End Property
        Public Property NumRPS_nf() As String
            Get
                Return NumRPS_nfValue
            End Get
            Set(ByVal value As String)
                NumRPS_nfValue = value
            End Set
        End Property
        Public Property Obs_nf() As String
            Get
                Return Obs_nfValue
            End Get
            Set(ByVal value As String)
                Obs_nfValue = value
            End Set
        End Property
        ''' <summary>
        ''' Alias of Empresa_nf over the same backing field rather than a separate value.
        ''' </summary>
        Public Property Empresa_nfse() As Integer
            Get
                Return Empresa_nfValue
            End Get
            Set(ByVal value As Integer)
                Empresa_nfValue = value
            End Set
        End Property


        ''' <summary>
        ''' Alias of Num_nf over the same backing field.
        ''' </summary>
        Public Property NumNf_nfse() As Integer
            Get
                Return Num_nfValue
            End Get
            Set(ByVal value As Integer)
                Num_nfValue = value
            End Set
        End Property


        Public Property CodVerificacao_nfse() As String
            Get
                Return CodVerificacao_nfseValue
            End Get
            Set(ByVal value As String)
                CodVerificacao_nfseValue = value
            End Set
        End Property
        Public Property NaturezaOperacao_nfse() As String
            Get
                Return NaturezaOperacao_nfseValue
            End Get
            Set(ByVal value As String)
                NaturezaOperacao_nfseValue = value
            End Set
        End Property
        Public Property RegimeEspecialTributacao_nfse() As String
            Get
                Return RegimeEspecialTributacao_nfseValue
            End Get
            Set(ByVal value As String)
                RegimeEspecialTributacao_nfseValue = value
            End Set
        End Property
        Public Property CodTributacaoMunicipio_nfse() As String
            Get
                Return CodTributacaoMunicipio_nfseValue
            End Get
            Set(ByVal value As String)
                CodTributacaoMunicipio_nfseValue = value
            End Set
        End Property
        Public Property OptanteSimplesNacional_nfse() As SByte
            Get
                Return OptanteSimplesNacional_nfseValue
            End Get
            Set(ByVal value As SByte)
                OptanteSimplesNacional_nfseValue = value
            End Set
        End Property
        Public Property IncetivadorCultural_nfse() As SByte
            Get
                Return IncetivadorCultural_nfseValue
            End Get
            Set(ByVal value As SByte)
                IncetivadorCultural_nfseValue = value
            End Set
        End Property
        Public Property NumGuia_nfse() As String
            Get
                Return NumGuia_nfseValue
            End Get
            Set(ByVal value As String)
                NumGuia_nfseValue = value
            End Set
        End Property
        ''' <summary>
        ''' Returns the Date default (minimum date) when unset, since a Date cannot hold Nothing.
        ''' </summary>
        Public Property DataQuitacaoGuia_nfse() As Date
            Get
                Return DataQuitacaoGuia_nfseValue
            End Get
            Set(ByVal value As Date)
                DataQuitacaoGuia_nfseValue = value
            End Set
        End Property
        ''' <summary>
        ''' Loaded from the database with -1 when the column is null, together with NumNfSub_nfse.
        ''' </summary>
        Public Property EmpresaNfSub_nfse() As Integer
            Get
                Return EmpresaNfSub_nfseValue
            End Get
            Set(ByVal value As Integer)
                EmpresaNfSub_nfseValue = value
            End Set
        End Property
        Public Property NumNfSub_nfse() As Integer
            Get
                Return NumNfSub_nfseValue
            End Get
            Set(ByVal value As Integer)
                NumNfSub_nfseValue = value
            End Set
        End Property

        ''' <summary>
        ''' Integer property, although the loading constructor takes the environment as a Byte;
        ''' values above 255 can be stored here but could not be passed to that lookup.
        ''' </summary>
        Public Property AmbienteEmissao_nfse() As Integer
            Get
                Return AmbienteEmissao_nfseValue
            End Get
            Set(ByVal value As Integer)
                AmbienteEmissao_nfseValue = value
            End Set
        End Property


    End Class

End Namespace
