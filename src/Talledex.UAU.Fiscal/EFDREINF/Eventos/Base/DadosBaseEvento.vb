' Holds the common data an EFD-Reinf event is built from: company and parent company codes,
' requested action, user, environment and process codes, event identifiers, layout version,
' delivery protocol, the XML that was sent, and fields used only by R-1060 and R-2400. Setting
' DataReferencia also fills the first and last days of its month, which are read back as
' MM/dd/yyyy strings. The other members are plain storage with no checks.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores

Namespace EFDREINF.Eventos.Base
    Public Class DadosBaseEvento
        Public Property CodigoEmpresa As Integer
        Public Property CodigoEmpresaMatriz As Integer
        ''' <summary>
        ''' Starts as NaoInfomado until a caller sets an action.
        ''' </summary>
        Public Property AcaoEvento As Enumeradores.EnAcaoEvento = EnAcaoEvento.NaoInfomado
        Public Property Info As InfoEventoReinf
        Public Property Usuario As String
        Public Property VersaoUAU As String
        Public Property ChaveRegistroUAU As String
        Public Property StatusEvento As Integer
        Public Property TipoEnvio As Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnTipoEnvio
        Public Property TipoAmbiente As Talledex.UAU.Fiscal.EFDREINF.Enumeradores.EnTipoAmbiente
        Public Property CodigoAmbiente As String
        Public Property CodigoProcesso As String
        Private _DataReferencia As DateTime
        ''' <summary>
        ''' Setting this overwrites DataInicioMes and DataFimMes. Assign it before any manual change
        ''' to those two, or the manual values are lost.
        ''' </summary>
        Public Property DataReferencia As DateTime
            Get
                Return _DataReferencia
            End Get
            Set(value As DateTime)
                _DataReferencia = value
                Dim ultimoDiaMes As Integer
                ' DaysInMonth accounts for leap years: February 2020 gives 29 and February 2019
                ' gives 28.
                ultimoDiaMes = DateTime.DaysInMonth(_DataReferencia.Year, _DataReferencia.Month)
                'MontaPrimeiraDataCompetencia
                _DataInicioMes = DateTime.Parse(_DataReferencia.Month & "/01/" & _DataReferencia.Year, Globalization.CultureInfo.InvariantCulture)
                'MontaUltimaDataCompetencia
                _DataFimMes = DateTime.Parse((_DataReferencia.Month & "/" & ultimoDiaMes & "/" & _DataReferencia.Year).ToString(), Globalization.CultureInfo.InvariantCulture)
            End Set
        End Property
        Private _DataFimMes As DateTime
        ''' <summary>
        ''' Before DataReferencia is set, this formats the default DateTime, year 0001. The setter
        ''' uses VB's implicit String-to-Date conversion, which follows the current culture and
        ''' throws InvalidCastException on text it can't parse.
        ''' </summary>
        Public Property DataFimMes As String
            Get
                Return _DataFimMes.ToString("MM/dd/yyyy")
            End Get
            Set(value As String)
                _DataFimMes = value
            End Set
        End Property
        Private _DataInicioMes As DateTime
        Public Property DataInicioMes As String
            Get
                Return _DataInicioMes.ToString("MM/dd/yyyy")
            End Get
            Set(value As String)
                _DataInicioMes = value
            End Set
        End Property
        Public Property CodigoEvento As String
        Public Property NumEvento As Long
        ''' <summary>
        ''' Defaults to "2.1.2", the same version as the Comunicacao.v2_1_2 types used to build
        ''' batches.
        ''' </summary>
        Public Property VersaoLayout As String = "2.1.2"
        Public Property ResponsavelProcesso As Integer
        Public Property NumeroEventoAlterado As Long
        Public Property nInscEstabelecimento As String
        Public Property CodigoConfiguracaoSPED As Integer
        Public Property IdEvento As String
        Private _numeroProtocoloEntrada As String
        Public Property NumeroProtocoloEntrega As String
            Get
                Return _numeroProtocoloEntrada
            End Get
            Set(value As String)
                _numeroProtocoloEntrada = value
            End Set
        End Property
        Private _XMLEVENTO As Xml.XmlElement
        Public Property XMLEventoEnviado As Xml.XmlElement
            Get
                Return _XMLEVENTO
            End Get
            Set(value As Xml.XmlElement)
                _XMLEVENTO = value
            End Set
        End Property
        Public Property GrupoEvento As Byte
        ''' <summary>
        ''' Created empty so callers can add event types without a null check.
        ''' </summary>
        Public Property ListaTipoEvento As List(Of EnEventoREINF) = New List(Of EnEventoREINF)
        Public Property tabelaNotasFiscais As String
        Public Property CnpjPrestadorTomador As String

        Public Property AtualizarEvento As Boolean
        ''' <summary>
        ''' True when the company's registration is replicated to its branches (X), False when not (Y).
        ''' </summary>
        Public Property ReplicarInscricao As Boolean

#Region "R-1060"
        Public Property IndDesoneracaoFolhaCPRB As Byte
#End Region

#Region "R-2400"
        Private _DataNovaValidade As DateTime
        Public Property DataNovaValidade As String
            Get
                Return _DataNovaValidade.ToString("MM/dd/yyyy")
            End Get
            Set(value As String)
                _DataNovaValidade = value
            End Set
        End Property
        Public Property IdentificadorSCP As String
#End Region
    End Class
End Namespace
