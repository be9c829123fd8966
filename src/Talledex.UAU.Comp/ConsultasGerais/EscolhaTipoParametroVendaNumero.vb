Imports UAUADODB

Namespace ConsultasGerais

    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
    Partial Public Class EscolhaTipoParametroVendaNumero
        Implements IEscolhaTipoParametro

        Private _MultiSelecao As Boolean
        Private _Numero As String
        Private _Restrito As Boolean

        Public Property ItensSelecionados As ListItensSelecionados

        Public Property MultiSelecao As Boolean Implements IEscolhaTipoParametro.MultiSelecao
            Get
                Return _MultiSelecao
            End Get
            Set(value As Boolean)
                _MultiSelecao = value
            End Set
        End Property

        Public Property Numero As String Implements IEscolhaTipoParametro.Numero
            Get
                Return _Numero
            End Get
            Set(value As String)
                _Numero = value
            End Set
        End Property

        Public Property Restrito As Boolean Implements IEscolhaTipoParametro.Restrito
            Get
                Return _Restrito
            End Get
            Set(value As Boolean)
                _Restrito = value
            End Set
        End Property

        Public ReadOnly Property Descricao As String Implements IEscolhaTipoParametro.Descricao
            Get
                ' The Integer is concatenated as text, giving "27 - Venda - Número".
                Return 27 & " - " & "Venda - Número"
            End Get
        End Property

        Public ReadOnly Property ColunaRetorno As List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
            Get
                ' A fresh list holding only the Num_Ven field is returned on each read.
                Return New List(Of String) From {"Num_Ven"}
            End Get
        End Property

        Public ReadOnly Property ParametrosDaConsulta As ListParametroConsulta
            Get
                ' The Usuario parameter is added only while the list is empty, so repeated reads
                ' return the same single entry.
                If IsNothing(_parametros) OrElse _parametros.Count <= 0 Then

                    Dim param As Parametroconsulta

                    param = New Parametroconsulta
                    ' Valor is left unset here, so whoever fills the form must assign it before
                    ' calling BuscarDados.
                    param.Identificador = Enumeradores.ParametrosConsultaGeral.Usuario

                    _parametros.Add(param)
                End If

                Return _parametros
            End Get
        End Property

        Public ReadOnly Property ColunasDaConsulta As ListColunaParametro
            Get
                ' The four columns are added only while the list is empty, so later reads return
                ' the same list without duplicates.
                If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then

                    Dim coluna = New ColunaTipoParametro("Nº Venda", "Num_Ven", 90, GetType(String))
                    listaColunas.Add(coluna)

                    coluna = New ColunaTipoParametro("Cód. Obra", "Cod_obr", 90, GetType(String))
                    listaColunas.Add(coluna)

                    coluna = New ColunaTipoParametro("Cód. Empresa", "Codigo_emp", 90, GetType(String))
                    listaColunas.Add(coluna)

                    coluna = New ColunaTipoParametro("Descr. Empresa", "Desc_emp", 300, GetType(String))
                    listaColunas.Add(coluna)
                End If

                Return listaColunas

            End Get
        End Property

        Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
            Get
                ' Strips single quotes (writing back into each item), maps ";" to "|" and joins
                ' with commas, so "10" and "11" give "10,11".
                Return FormatarValoresSelecionados.PadraoSemAspas(ItensSelecionados)
            End Get
        End Property

        Public Sub New()
            _parametros = New ListParametroConsulta
            listaColunas = New ListColunaParametro
        End Sub

        ''' <summary>
        ''' The argument must not be Nothing, because the For Each loop would throw.
        ''' </summary>
        Public Function BuscarDados(parametros As ListParametroConsulta) As Recordset
            Dim vendasBLL As New GerVenda

            ' Stays "" when no Usuario entry is present, and that empty text is what reaches the
            ' sales query.
            Dim usuario As String = ""

            For Each param As Parametroconsulta In parametros

                ' If several Usuario entries exist, each one overwrites the last, so the final
                ' match wins.
                If param.Identificador = Enumeradores.ParametrosConsultaGeral.Usuario Then
                    usuario = param.Valor
                End If

            Next

            ' The result is returned as it comes, with no BusinessEntity cast or DefaultView step.
            Return vendasBLL.ConsultarVendasPorUsuario(usuario)

        End Function

    End Class

End Namespace
