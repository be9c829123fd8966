' Describes a month-only date parameter that has no query behind it. ColunaRetorno,
' ParametrosDaConsulta and BuscarDados all return Nothing, so callers must check for Nothing
' before using their results. Its real work is in ItensSelecionadosFormatados, which reduces the
' first selected value to its month number. ColunasDaConsulta supplies one grid column, built on
' first read.
Namespace ConsultasGerais
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
    Public Class EscolhaTipoParametroDataMM
        Implements IEscolhaTipoParametro

        Public Property ItensSelecionados As ListItensSelecionados
        Public Property MultiSelecao As Boolean Implements IEscolhaTipoParametro.MultiSelecao
        Public Property Numero As String Implements IEscolhaTipoParametro.Numero
        Public Property Restrito As Boolean Implements IEscolhaTipoParametro.Restrito

        Public ReadOnly Property Descricao As String Implements IEscolhaTipoParametro.Descricao
            Get
                Return Enumeradores.OrigemDados.DataMM & " - Data - mm"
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
                ' Returns Nothing instead of the empty backing list, so this type offers no
                ' parameters for filling.
                Return Nothing
            End Get
        End Property

        Private listaColunas As New ListColunaParametro()
        Public ReadOnly Property ColunasDaConsulta As ListColunaParametro
            Get
                ' A single column is added on first read and then reused.
                If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then

                    Dim _coluna As New ColunaTipoParametro("Data", "Conta_banco", 90, GetType(String))
                    listaColunas.Add(_coluna)
                End If
                Return listaColunas
            End Get
        End Property

        Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
            Get
                ' Only the first item is read and converted by CDate under the current culture; 15
                ' March 2024 gives "3", with no leading zero and no quotes. Text that cannot be
                ' converted raises an error.
                Return CDate(ItensSelecionados.Item(0).Valor).Month.ToString
            End Get
        End Property

        Public Function BuscarDados(parametros As ListParametroConsulta) As UAUADODB.Recordset
            Return Nothing
        End Function

    End Class
End Namespace
