' Describes a lookup that picks a bank account as a general query parameter, filtered by company
' and user. It provides its display text, the Conta_banco field returned for the chosen row, an
' eight-column grid, and the Empresa and Usuario parameters. The caller reads
' ParametrosDaConsulta, fills each Valor, and passes the list to BuscarDados, which extracts both
' codes and calls GerCCorrente.ConsultaCCorrentePorUsuario. Both lists are created with the
' instance, filled on first read, and refilled only if a caller empties them.
Namespace ConsultasGerais
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
    Public Class EscolhaTipoParametroContaBanco
        Implements IEscolhaTipoParametro

        Public Property ItensSelecionados As ListItensSelecionados
        Public Property MultiSelecao As Boolean Implements IEscolhaTipoParametro.MultiSelecao
        Public Property Numero As String Implements IEscolhaTipoParametro.Numero
        Public Property Restrito As Boolean Implements IEscolhaTipoParametro.Restrito

        Public ReadOnly Property Descricao As String Implements IEscolhaTipoParametro.Descricao
            Get
                Return Enumeradores.OrigemDados.ContaBanco & " - Conta do Banco"
            End Get
        End Property

        Public ReadOnly Property ColunaRetorno As List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
            Get
                ' A new single-entry list is built on each read, so callers can change it without
                ' affecting later reads.
                Return New List(Of String) From {"Conta_banco"}
            End Get
        End Property

        Private _parametros As New ListParametroConsulta()
        Public ReadOnly Property ParametrosDaConsulta As ListParametroConsulta
            Get
                ' Empresa is added before Usuario, so callers that fill values by position must
                ' follow that order; only Identificador is set.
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
                ' The eight columns are added in display order, and each one pairs a caption with
                ' the data field it reads from the rows that BuscarDados returns.
                If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then
                    Dim _coluna As New ColunaTipoParametro("Conta", "Conta_banco", 90, GetType(String))
                    listaColunas.Add(_coluna)
                    _coluna = New ColunaTipoParametro("Descrição", "Descri_banco", 300, GetType(String))
                    listaColunas.Add(_coluna)
                    _coluna = New ColunaTipoParametro("DescriçãoBanco", "Nome_banco", 300, GetType(String))
                    listaColunas.Add(_coluna)
                    _coluna = New ColunaTipoParametro("Agência", "Agencia_banco", 90, GetType(String))
                    listaColunas.Add(_coluna)
                    _coluna = New ColunaTipoParametro("Tipo", "Tipo_banco", 90, GetType(String))
                    listaColunas.Add(_coluna)
                    _coluna = New ColunaTipoParametro("Descr. Tipo", "Tipo", 150, GetType(String))
                    listaColunas.Add(_coluna)
                    _coluna = New ColunaTipoParametro("Status", "AtInat_banco", 90, GetType(String))
                    listaColunas.Add(_coluna)
                    _coluna = New ColunaTipoParametro("Descr. Status", "Status_banco", 150, GetType(String))
                    listaColunas.Add(_coluna)
                End If
                Return listaColunas
            End Get
        End Property

        Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
            Get
                ' Formatting of the chosen items is delegated to ComAspasSeparandoCampos, a
                ' different helper from the ones the bank lookups use.
                Return FormatarValoresSelecionados.ComAspasSeparandoCampos(ItensSelecionados)
            End Get
        End Property

        Public Function BuscarDados(parametros As ListParametroConsulta) As UAUADODB.Recordset
            Dim _contaCorrenteComp As New GerCCorrente()
            Dim _codUsuario As String = ""
            Dim _codEmpresa As String = ""

            ' A repeated identifier is overwritten by its last occurrence, and an absent one
            ' leaves its code as an empty string.
            For Each param In parametros
                If param.Identificador = Enumeradores.ParametrosConsultaGeral.Empresa Then
                    _codEmpresa = param.Valor
                End If
                If param.Identificador = Enumeradores.ParametrosConsultaGeral.Usuario Then
                    _codUsuario = param.Valor
                End If
            Next
            ' The user code is passed first and the company code second.
            Return _contaCorrenteComp.ConsultaCCorrentePorUsuario(_codUsuario, _codEmpresa)
        End Function

    End Class
End Namespace
