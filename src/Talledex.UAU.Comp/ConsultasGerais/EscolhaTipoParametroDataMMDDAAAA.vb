' Describes a full-date parameter with the month first, and it has no query behind it.
' ColunaRetorno, ParametrosDaConsulta and BuscarDados return Nothing, so callers must check for
' Nothing. ItensSelecionadosFormatados turns the first selected value into a quoted month/day/year
' string but leaves it unchanged if it is already quoted. ColunasDaConsulta supplies a single
' column built on first read.
Namespace ConsultasGerais
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
    Public Class EscolhaTipoParametroDataMMDDAAAA
        Implements IEscolhaTipoParametro

        Public Property ItensSelecionados As ListItensSelecionados
        Public Property MultiSelecao As Boolean Implements IEscolhaTipoParametro.MultiSelecao
        Public Property Numero As String Implements IEscolhaTipoParametro.Numero
        Public Property Restrito As Boolean Implements IEscolhaTipoParametro.Restrito

        Public ReadOnly Property Descricao As String Implements IEscolhaTipoParametro.Descricao
            Get
                Return Enumeradores.OrigemDados.DataMMDDAAAA & " - Data - mm/dd/aaaa"
            End Get
        End Property

        Public ReadOnly Property ColunaRetorno As List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
            Get
                Return Nothing
            End Get
        End Property

        Private _parametros As New ListParametroConsulta()
        Public ReadOnly Property ParametrosDaConsulta As ListParametroConsulta
            Get
                ' Returns Nothing instead of the backing list, so no parameters are offered.
                Return Nothing
            End Get
        End Property

        Private listaColunas As New ListColunaParametro()
        Public ReadOnly Property ColunasDaConsulta As ListColunaParametro
            Get
                ' One column is added on first read and then reused.
                If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then
                    Dim _coluna As New ColunaTipoParametro("Data", "Conta_banco", 90, GetType(String))
                    listaColunas.Add(_coluna)
                End If
                Return listaColunas
            End Get
        End Property

        Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
            Get
                Dim dt As Date
                Dim retorno As String
                ' A value that already contains a single quote is taken as already formatted and
                ' returned unchanged, so reading this property on its own output adds no second
                ' pair of quotes; such a value is not checked to be a date.
                If ItensSelecionados.Item(0).Valor.Contains("'") Then
                    retorno = ItensSelecionados.Item(0).Valor
                Else
                    ' If parsing fails, an error is raised rather than a default date
                    ' being returned.
                    dt = Date.Parse(ItensSelecionados.Item(0).Valor)
                    ' Date.Parse reads the text with the current culture, and then 15 March 2024
                    ' becomes '03/15/2024', with the month before the day and the quotes included;
                    ' the / follows the culture's date separator.
                    retorno = "'" & dt.ToString("MM/dd/yyyy") & "'"
                End If
                Return retorno
            End Get
        End Property

        Public Function BuscarDados(parametros As ListParametroConsulta) As UAUADODB.Recordset
            Return Nothing
        End Function

    End Class

End Namespace
