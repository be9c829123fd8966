' Describes a lookup that picks a bank number as a general query parameter. It provides its
' display text, the single field returned for the chosen row, two grid columns, and the Empresa
' and Usuario parameters its query takes. Callers read ParametrosDaConsulta, set each entry's
' Valor, and hand the list to BuscarDados, which picks out both values and passes them to
' GerCCorrente. The column and parameter lists are filled on first read and then reused.
Namespace ConsultasGerais
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
    Public Class EscolhaTipoParametroBancoNumero
        Implements IEscolhaTipoParametro

        Public Property ItensSelecionados As ListItensSelecionados
        Public Property MultiSelecao As Boolean Implements IEscolhaTipoParametro.MultiSelecao
        Public Property Numero As String Implements IEscolhaTipoParametro.Numero
        Public Property Restrito As Boolean Implements IEscolhaTipoParametro.Restrito

        Public ReadOnly Property Descricao As String Implements IEscolhaTipoParametro.Descricao
            Get
                Return Enumeradores.OrigemDados.BancoNum & " - Banco - Número"
            End Get
        End Property

        Public ReadOnly Property ColunaRetorno As List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
            Get
                Return New List(Of String) From {"Numero_banco"}
            End Get
        End Property

        Private _parametros As New ListParametroConsulta()
        Public ReadOnly Property ParametrosDaConsulta As ListParametroConsulta
            Get
                ' Filled only while empty, so repeated reads return the same two entries, Empresa
                ' first and Usuario second; their values are left for the caller to set.
                If IsNothing(_parametros) OrElse _parametros.Count <= 0 Then
                    Dim param As New Parametroconsulta()
                    param = New Parametroconsulta()
                    param.Identificador = Enumeradores.ParametrosConsultaGeral.Empresa
                    _parametros.Add(param)
                    param = New Parametroconsulta()
                    param.Identificador = Enumeradores.ParametrosConsultaGeral.Usuario
                    _parametros.Add(param)
                End If
                Return _parametros
            End Get
        End Property

        Private listaColunas As New ListColunaParametro()
        Public ReadOnly Property ColunasDaConsulta As ListColunaParametro
            Get
                If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then
                    ' The first column binds to Numero_banco, the same field that ColunaRetorno
                    ' names as the returned value.
                    Dim _coluna As New ColunaTipoParametro("Cód.", "Numero_banco", 90, GetType(String))
                    listaColunas.Add(_coluna)
                    _coluna = New ColunaTipoParametro("Nome Banco", "Nome_banco", 300, GetType(String))
                    listaColunas.Add(_coluna)
                End If
                Return listaColunas
            End Get
        End Property

        Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
            Get
                ' Unlike the bank and account lookup, the selection here is formatted by
                ' PadraoSemAspas instead of ComAspasNoInicioFim.
                Return FormatarValoresSelecionados.PadraoSemAspas(ItensSelecionados)
            End Get
        End Property

        Public Function BuscarDados(parametros As ListParametroConsulta) As UAUADODB.Recordset
            Dim _contaBancoComp As New GerCCorrente()
            Dim _codUsuario As String = ""
            Dim _codEmpresa As String = ""

            ' Each entry is checked against both identifiers; for a repeated identifier the last
            ' value wins, and a missing one stays an empty string.
            For Each param In parametros
                If param.Identificador = Enumeradores.ParametrosConsultaGeral.Empresa Then
                    _codEmpresa = param.Valor
                End If
                If param.Identificador = Enumeradores.ParametrosConsultaGeral.Usuario Then
                    _codUsuario = param.Valor
                End If
            Next
            ' The arguments are positional: the user code goes first, then the company code.
            Return _contaBancoComp.ConsultarBancoNumero(_codUsuario, _codEmpresa)
        End Function

    End Class
End Namespace
