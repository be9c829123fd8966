' Describes a month/year date parameter that has no query behind it. ColunaRetorno,
' ParametrosDaConsulta and BuscarDados return Nothing, so callers must check for Nothing.
' ItensSelecionadosFormatados turns the first selected value into a quoted month/year string, and
' ColunasDaConsulta supplies one column built on first read.
Namespace ConsultasGerais
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
    Public Class EscolhaTipoParametroDataMMAAAA
        Implements IEscolhaTipoParametro

        Public Property ItensSelecionados As ListItensSelecionados
        Public Property MultiSelecao As Boolean Implements IEscolhaTipoParametro.MultiSelecao
        Public Property Numero As String Implements IEscolhaTipoParametro.Numero
        Public Property Restrito As Boolean Implements IEscolhaTipoParametro.Restrito

        Public ReadOnly Property Descricao As String Implements IEscolhaTipoParametro.Descricao
            Get
                Return Enumeradores.OrigemDados.DataMMAAAA & " - Data - mm/aaaa"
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
                ' Returns Nothing, so no parameters are ever offered for filling.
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
                ' Single quotes are removed before the conversion, so a value that is already
                ' wrapped in quotes can still be converted. CDate uses the current culture, and
                ' text it cannot convert raises an error.
                Dim dt As Date = CDate(ItensSelecionados.Item(0).Valor.ToString.Replace("'", ""))
                ' MM always gives two digits, so 15 March 2024 gives '03/2024' with the quotes
                ' included; the / in the format is replaced by the current culture's date
                ' separator.
                Return "'" & dt.ToString("MM/yyyy") & "'"
            End Get
        End Property

        Public Function BuscarDados(parametros As ListParametroConsulta) As UAUADODB.Recordset
            Return Nothing
        End Function

    End Class
End Namespace
