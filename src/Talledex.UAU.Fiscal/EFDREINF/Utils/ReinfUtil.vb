' Shared helpers for building REINF data. They convert text codes into the closing-event enums,
' and format amounts, percentages, dates and CNPJ numbers into layout strings. They also look up a
' company name and expose two lazily created shared objects. The members need no call order; only
' Eventos and NotifacaoesEFDREINF keep state, which lasts for the process and is seen by every
' caller.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Notificacao

Namespace EFDREINF.Utils

    Public NotInheritable Class ReinfUtil

        Private Shared _Eventos As Evento
        Private Shared _NotifacaoesEFDREINF As EFDREINFNotificacao

        ''' <summary>
        ''' The private constructor prevents instances; every member is Shared.
        ''' </summary>
        Private Sub New()

        End Sub

        ''' <summary>
        ''' Enum.Parse accepts a member name (case-sensitive) or a numeric string. Nothing, empty or
        ''' unmatched text throws, and the Catch maps that to S. The seven converters below follow
        ''' the same pattern for their own enum.
        ''' </summary>
        Public Shared Function ConverteTpFechEvtServTm(ValorTpEvento As String) As ReinfEvtFechaEvPerInfoFechEvtServTm
            Try
                Return CType([Enum].Parse(GetType(ReinfEvtFechaEvPerInfoFechEvtServTm), ValorTpEvento), ReinfEvtFechaEvPerInfoFechEvtServTm)
            Catch ex As Exception

                Return ReinfEvtFechaEvPerInfoFechEvtServTm.S

            End Try
        End Function

        Public Shared Function ConverteTpFechEvtServPr(ValorTpEvento As String) As ReinfEvtFechaEvPerInfoFechEvtServPr
            Try
                Return CType([Enum].Parse(GetType(ReinfEvtFechaEvPerInfoFechEvtServPr), ValorTpEvento), ReinfEvtFechaEvPerInfoFechEvtServPr)
            Catch ex As Exception

                Return ReinfEvtFechaEvPerInfoFechEvtServPr.S

            End Try
        End Function

        Public Shared Function ConverteTpFechEvtAssDespRec(ValorTpEvento As String) As ReinfEvtFechaEvPerInfoFechEvtAssDespRec
            Try
                Return CType([Enum].Parse(GetType(ReinfEvtFechaEvPerInfoFechEvtAssDespRec), ValorTpEvento), ReinfEvtFechaEvPerInfoFechEvtAssDespRec)
            Catch ex As Exception

                Return ReinfEvtFechaEvPerInfoFechEvtAssDespRec.S

            End Try
        End Function

        Public Shared Function ConverteTpFechEvtAssDespRep(ValorTpEvento As String) As ReinfEvtFechaEvPerInfoFechEvtAssDespRep
            Try
                Return CType([Enum].Parse(GetType(ReinfEvtFechaEvPerInfoFechEvtAssDespRep), ValorTpEvento), ReinfEvtFechaEvPerInfoFechEvtAssDespRep)
            Catch ex As Exception

                Return ReinfEvtFechaEvPerInfoFechEvtAssDespRep.S

            End Try
        End Function

        Public Shared Function ConverteTpFechEvtComProd(ValorTpEvento As String) As ReinfEvtFechaEvPerInfoFechEvtComProd
            Try
                Return CType([Enum].Parse(GetType(ReinfEvtFechaEvPerInfoFechEvtComProd), ValorTpEvento), ReinfEvtFechaEvPerInfoFechEvtComProd)
            Catch ex As Exception

                Return ReinfEvtFechaEvPerInfoFechEvtComProd.S

            End Try
        End Function

        Public Shared Function ConverteTpFechEvtCPRB(ValorTpEvento As String) As ReinfEvtFechaEvPerInfoFechEvtCPRB
            Try
                Return CType([Enum].Parse(GetType(ReinfEvtFechaEvPerInfoFechEvtCPRB), ValorTpEvento), ReinfEvtFechaEvPerInfoFechEvtCPRB)
            Catch ex As Exception

                Return ReinfEvtFechaEvPerInfoFechEvtCPRB.S

            End Try
        End Function

        Public Shared Function ConverteTpFechEvtAquis(ValorTpEvento As String) As ReinfEvtFechaEvPerInfoFechEvtAquis
            Try
                Return CType([Enum].Parse(GetType(ReinfEvtFechaEvPerInfoFechEvtAquis), ValorTpEvento), ReinfEvtFechaEvPerInfoFechEvtAquis)
            Catch ex As Exception

                Return ReinfEvtFechaEvPerInfoFechEvtAquis.S

            End Try
        End Function

        Public Shared Function ConverteTpFechEvtPgtos(ValorTpEvento As String) As ReinfEvtFechaEvPerInfoFechEvtPgtos
            Try
                Return CType([Enum].Parse(GetType(ReinfEvtFechaEvPerInfoFechEvtPgtos), ValorTpEvento), ReinfEvtFechaEvPerInfoFechEvtPgtos)
            Catch ex As Exception

                Return ReinfEvtFechaEvPerInfoFechEvtPgtos.S

            End Try
        End Function

        ''' <summary>
        ''' Empresas is used late-bound through Object, so LoadByPrimaryKey, RowCount and Desc_emp
        ''' are resolved at run time. A key with no row yields an empty string. Any exception yields
        ''' a fixed message text in place of a name, so a string always comes back.
        ''' </summary>
        Public Shared Function RetornaNomeEmpresa(ByVal CodEmpresa As Integer) As String
            Try

                Dim NmEmpresa As String = ""
                Dim Empresa As Object = New Repositorio.Empresas()
                Empresa.LoadByPrimaryKey(CodEmpresa)

                If Empresa.RowCount > 0 Then
                    NmEmpresa = Empresa.Desc_emp
                End If

                Return NmEmpresa

            Catch ex As Exception

                Return "Falha ao buscar nome da empresa"

            End Try
        End Function

        ''' <summary>
        ''' Método que deixa os tipos de empresa de acordo com o layout do REINF
        ''' </summary>
        Public Shared Function DeParaTipoEmpresa(ByVal tipoEmpresaUAU As Integer) As Integer
            ' Only 1 maps to 1; every other value, including 0 and negatives, maps to 2.
            Return IIf(tipoEmpresaUAU = 1, 1, 2)
        End Function

        ''' <summary>
        ''' Função destinada a retornar apenas oito posições do nrInsc para, do lado cliente
        ''' o mesmo possa fazer consultas de interesse informando a raiz da base no nrInsc
        ''' com oito posições apenas
        ''' </summary>
        Public Shared Function RetornaRaizBaseCnpjOitoPosicoes(nrInsc As String) As String
            ' Only an exact 14-character value is cut: 12345678000199 gives 12345678. Any other
            ' length, such as an 11-digit number or a formatted CNPJ, comes back unchanged.
            ' Nothing throws on Length.
            If nrInsc.Length = 14 Then
                Return nrInsc.Substring(0, 8)
            End If
            Return nrInsc
        End Function

        Public Shared Function FormataDataPadraoREINF(ByVal data As String) As String
            Dim StringData As New DateTime
            If Not String.IsNullOrEmpty(data) Then
                ' CType parses with the current culture and throws InvalidCastException on text it
                ' cannot read. The result keeps only year and month: a date in March gives the
                ' four-digit year, a hyphen and 03.
                StringData = CType(data, DateTime)
            End If
            ' Empty input or Nothing returns empty.
            Return IIf(String.IsNullOrEmpty(data), String.Empty, StringData.ToString("yyyy-MM"))
        End Function

        ''' <summary>
        ''' Função destinada para fazer a formatação do valor para o padrão exigido pela REINF 2 casas decimais
        ''' </summary>
        Public Shared Function FormatarValorPadraoREINF(ByVal valor As Object) As String
            Try
                ' CDbl converts with the current culture, and F2 uses that culture's decimal
                ' separator with no grouping: 1234.5 becomes 1234.50 where the separator is a
                ' point. Nothing becomes 0.00; unconvertible input throws to the caller.
                Return CDbl(valor).ToString("F2")
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Função destinada para fazer a formatação do valor para o padrão exigido pela REINF 1 casas decimais
        ''' </summary>
        Public Shared Function FormatarPorcPadraoREINF(ByVal valor As Object) As String
            Try
                ' Same conversion as FormatarValorPadraoREINF but with one decimal place, e.g. 3
                ' becomes 3.0.
                Return CDbl(valor).ToString("F1")
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Shared Function FormatarCNPJPadraoREINF(ByVal CNPJ As String) As String

            ' Hyphens are kept, so 12.345.678/0001-99 becomes 123456780001-99. A Nothing argument
            ' throws.
            Return CNPJ.Replace(".", "").Replace("/", "").Trim()

        End Function

        ''' <summary>
        ''' Retorna a base de um cpnj de 14 dígitos com o CNPJ principal
        ''' </summary>
        ''' <param name="CNPJ">String</param>
        ''' <returns>Base do CNPJ sem número da filial</returns>
        Public Shared Function RetornarBaseCNPJ(ByVal CNPJ As String) As String

            Dim CnpjFormatado As String = ReinfUtil.FormatarCNPJPadraoREINF(CNPJ)
            ' The hyphen is dropped only for the length test, and the prefix comes from the string
            ' that still has it. The prefix matches the digits only when the hyphen comes after
            ' the eighth character, as in 12.345.678/0001-99, which gives 12345678. Other lengths
            ' return the formatted string.
            If CnpjFormatado.Replace("-", "").Length = 14 Then
                Return CnpjFormatado.Substring(0, 8)
            End If

            Return CnpjFormatado
        End Function

        ''' <summary>
        ''' Função destinada a remover o CRFL da mensagem de validação e enviar a mensagem no
        ''' XML de retorno para WS via notificação
        ''' </summary>
        ''' <param name="mensagem">Mensagem que será tratada</param>
        ''' <returns>Mensagem sem CRLF</returns>
        Public Shared Function FormatarRemovendoCRLFREINF(ByVal mensagem As String) As String
            ' Delegates to RemoverCRLFMensagem on a new GerBoleto instance, passing False as its
            ' second argument.
            Return (New Boletos.GerBoleto).RemoverCRLFMensagem(mensagem, False)
        End Function

        Public Shared ReadOnly Property Eventos As Evento
            Get
                ' Created on first read and then reused by every caller for the life of the
                ' process.
                If IsNothing(_Eventos) Then
                    _Eventos = New Evento()
                End If
                Return _Eventos
            End Get
        End Property

        Public Shared ReadOnly Property NotifacaoesEFDREINF(Optional Inicializar As Boolean = False) As EFDREINFNotificacao
            Get
                ' Passing Inicializar as True discards the current instance and returns a new one;
                ' references obtained earlier still point to the old object.
                If IsNothing(_NotifacaoesEFDREINF) Or Inicializar Then
                    _NotifacaoesEFDREINF = New EFDREINFNotificacao
                End If
                Return _NotifacaoesEFDREINF
            End Get
        End Property
    End Class
End Namespace
