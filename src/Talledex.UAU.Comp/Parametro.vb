' Fills a message body and a subject for one schedule number by replacing two kinds of
' placeholders. The constructor loads the schedule's result data set once and keeps the number.
' SubstituiParametros queries the schedule's parameters and swaps each <Name> for its value.
' SubstituiCampos swaps each [Field] for the matching column of one result row. The Mensagem and
' Assunto entry points run those two steps in that order, so [Field] text carried in by a
' parameter value is resolved too, and then strip line feeds.
#Region "Imports"

Imports Talledex.UAU.Comp.GerInfoUAU
Imports System.Text.RegularExpressions
Imports MailKit.Net.Smtp
Imports MimeKit
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions.Regex


#End Region

Public Class Parametro

#Region "Atributos"

    Dim _DsDadosRetornados As New DataSet
    Dim _Mensagem As String
	Dim _Assunto As String
    Dim _NumAgendamento As Integer
    Private Const REGEXPR_PARAMETROS = "<(?:((?<Nome>[a-zA-Z0-9]+)))>" ' --< Param1 >--
    ''' <summary>
    ''' Matches a bracketed name made of word characters and whitespace, such as [Nome Cliente]; the
    ''' match includes both brackets, which SubstituiCampos cuts off before the column lookup.
    ''' </summary>
    Private Const REGEXPR_CAMPOS = "\[(?:(?<Nome>(\w+\s*)*))\]" ' --< Param1 >--

#End Region

#Region "Propriedades"

    Public Property Mensagem() As String
        Get
            Return _Mensagem
        End Get
        Set(ByVal value As String)
            _Mensagem = value
        End Set
    End Property

	Public Property Assunto() As String
		Get
			Return _Assunto
		End Get
		Set(ByVal value As String)
			_Assunto = value
		End Set
	End Property

    Public ReadOnly Property DsDadosRetornados() As DataSet

        Get
            Return _DsDadosRetornados
        End Get

    End Property

#End Region

#Region "Construtores"

    ''' <summary>
    ''' Both values feed later calls: the data set supplies the default row and the row-count check
    ''' in SubstituiCampos, and the number drives the parameter query; Mensagem or Assunto must also
    ''' be set before their substitution methods run.
    ''' </summary>
    Public Sub New(ByVal NumAgendamento As Integer)

        Dim GerInfoUAU As New GerInfoUAU
        _DsDadosRetornados = GerInfoUAU.RetornarDadosPorAgendamento(NumAgendamento)
        _NumAgendamento = NumAgendamento
    End Sub

#End Region

#Region "Métodos / Funções"

    Public Function SubstituiParametrosMensagem(ByVal drLinha As DataRow) As String

        Try

            Dim strTextoResultado As String

            strTextoResultado = SubstituiParametros(_Mensagem)

            If drLinha IsNot Nothing Then
                strTextoResultado = SubstituiCampos(strTextoResultado, drLinha)
            End If


            ' Removes LF characters only; the CR of a CRLF pair stays in the text.
            strTextoResultado = strTextoResultado.Replace(vbLf, "")

            Return strTextoResultado

        Catch ex As Exception

            Throw

        End Try

    End Function


    Public Function SubstituiParametrosMensagem() As String

        Try

            Dim drLinha As DataRow = Nothing

            ' A non-zero row count converts to True, so only the first row of the first table is
            ' used; with no rows drLinha stays Nothing and any [Field] placeholders are left as
            ' they are.
            If _DsDadosRetornados.Tables(0).Rows.Count Then
                drLinha = _DsDadosRetornados.Tables(0).Rows(0)
            End If

            Return SubstituiParametrosMensagem(drLinha)

        Catch ex As Exception

            Throw

        End Try
    End Function

    Public Function SubstituiParametros(ByVal strTextoParametrizado As String) As String


        Try
            Dim reparExpr As New Regex(REGEXPR_PARAMETROS, RegexOptions.Compiled Or RegexOptions.IgnoreCase)

            Dim strTexto As String = strTextoParametrizado
            Dim GerInfoUAU As New GerInfoUAU

            Dim strValorParam As String
            Dim DsParametros As New DataSet
            ' One row per parameter of this schedule; the loop reads its type code, its stored
            ' value and its placeholder name from the columns below.
            DsParametros = CType(GerInfoUAU.ConsultarParametroPorAgendamento(_NumAgendamento), DAL.BusinessEntity).GetDataSet()

            For i As Integer = 0 To DsParametros.Tables(0).Rows.Count - 1
                Select Case DsParametros.Tables(0).Rows(i).Item("Tipo_iconsp") 'Tipo_iconsp
                    ' Parametro DATA
                    Case EnumTipoParametro.enumTipoParamData
                        ' The stored literal 'DATA', quotes included, means today's date; any
                        ' other value must convert with CDate or the exception propagates, and
                        ' both cases are written month first.
                        If DsParametros.Tables(0).Rows(i).Item("Valor_iconsp") = "'DATA'" Then
                            strValorParam = Format(Now.Date, "MM/dd/yyyy")
                        Else
                            strValorParam = Format(CDate(DsParametros.Tables(0).Rows(i).Item("Valor_iconsp")), "MM/dd/yyyy")
                        End If
                        ' Parametro Texto
                    Case EnumTipoParametro.enumTipoParamTexto
                        strValorParam = DsParametros.Tables(0).Rows(i).Item("Valor_iconsp")
                        ' Parametro Numerico
                    Case Else
                        strValorParam = DsParametros.Tables(0).Rows(i).Item("Valor_iconsp")
                End Select

                ' Decodes &lt; and &gt; so placeholders stored HTML-escaped still match. This runs
                ' inside the loop, so with no parameter rows the entities stay in the text.
                strTexto = strTexto.Replace("&lt;", "<").Replace("&gt;", ">")
                ' Whitespace is allowed inside the angle brackets, so for a parameter named
                ' Cliente both <Cliente> and < Cliente > become its value; this static Replace has
                ' no IgnoreCase, so the name must match case exactly.
                strTexto = Regex.Replace(strTexto, "<\s*" & DsParametros.Tables(0).Rows(i).Item("Parametrocgr_iconsp") & "\s*>", strValorParam)
            Next

            Return strTexto

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Same first-row choice as the parameterless message overload, applied to Assunto.
    ''' </summary>
    Public Function SubstituiParametrosAssunto() As String
        Dim drLinha As DataRow = Nothing
        If _DsDadosRetornados.Tables(0).Rows.Count Then
            drLinha = _DsDadosRetornados.Tables(0).Rows(0)
        End If

        Return SubstituiParametrosAssunto(drLinha)
    End Function

    Public Function SubstituiParametrosAssunto(ByVal drLinha As DataRow) As String
        Dim strTextoResultado As String

        strTextoResultado = SubstituiParametros(_Assunto)

        If drLinha IsNot Nothing Then
            strTextoResultado = SubstituiCampos(strTextoResultado, drLinha)
        End If


        strTextoResultado = strTextoResultado.Replace(vbLf, "")

        Return strTextoResultado
    End Function


    ''' <summary>
    ''' Each [Field] is replaced by the column of that name from LinhaDados. If the column is absent
    ''' or its value will not convert to String, the lookup throws and the placeholder becomes
    ''' empty: for [Nome], the stripped name Nome rebuilds to [Nome], which equals the match, so
    ''' strValor is cleared.
    ''' </summary>
    Public Function SubstituiCampos(ByVal strTextoParametrizado As String, ByVal LinhaDados As DataRow) As String

        Dim strValor As String = ""
        Dim strTexto As String

        Try

            Dim reparExpr As New Regex(REGEXPR_CAMPOS, RegexOptions.Compiled Or RegexOptions.IgnoreCase)
            strTexto = strTextoParametrizado

            ' Returns the text unchanged when the constructor's data set has no rows, whatever row
            ' was passed in.
            If IsNothing(_DsDadosRetornados) Then
                Return strTexto
            ElseIf _DsDadosRetornados.Tables(0).Rows.Count = 0 Then
                Return strTexto
            End If

            ' NextMatch walks the matches of the original text, so a placeholder that occurs twice
            ' is matched again after Replace already removed every copy, and the second Replace
            ' changes nothing.
            Dim mat As Match = reparExpr.Match(strTexto)

            While mat.Success

                Try

                    Try
                        strValor = LinhaDados(mat.Value.Substring(1, mat.Value.Length - 2))
                    Catch
                        strValor = mat.Value.Substring(1, mat.Value.Length - 2)
                        If "[" & strValor & "]" = mat.Value Then strValor = ""
                    End Try

                Finally

                    ' In Finally, so the replacement and the advance to the next match run whether
                    ' or not the lookup threw.
                    strTexto = strTexto.Replace(mat.Value, strValor)
                    mat = mat.NextMatch()

                End Try

            End While

            Return strTexto

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region
End Class
