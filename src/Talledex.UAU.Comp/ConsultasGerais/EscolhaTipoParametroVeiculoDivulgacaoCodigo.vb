Imports UAUADODB

Namespace ConsultasGerais

    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
    Partial Public Class EscolhaTipoParametroVeiculoDivulgacaoCodigo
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
                ' The Integer is concatenated as text, giving "26 - Veículo de Divulgação -
                ' Código".
                Return 26 & " - " & "Veículo de Divulgação - Código"
            End Get
        End Property

        Public ReadOnly Property ColunaRetorno As List(Of String) Implements IEscolhaTipoParametro.ColunaRetorno
            Get
                ' A fresh list is built on every read.
                Return New List(Of String) From {"Cod_dvg"}
            End Get
        End Property

        Public ReadOnly Property ParametrosDaConsulta As ListParametroConsulta
            Get
                ' Returns Nothing, so no parameter list is offered for this choice.
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property ColunasDaConsulta As ListColunaParametro
            Get
                ' The columns are added only while the list is empty, so repeated reads keep
                ' exactly two entries.
                If IsNothing(listaColunas) OrElse listaColunas.Count <= 0 Then

                    Dim coluna = New ColunaTipoParametro("Código", "Cod_dvg", 90, GetType(String))

                    listaColunas.Add(coluna)

                    coluna = New ColunaTipoParametro("Descrição", "Descr_dvg", 300, GetType(String))

                    listaColunas.Add(coluna)

                End If
                Return listaColunas
            End Get
        End Property

        Public ReadOnly Property ItensSelecionadosFormatados As String Implements IEscolhaTipoParametro.ItensSelecionadosFormatados
            Get
                ' Strips single quotes (also rewriting each item), maps ";" to "|" and joins with
                ' commas, so "3" and "4;5" give "3,4|5".
                Return FormatarValoresSelecionados.PadraoSemAspas(ItensSelecionados)
            End Get
        End Property

        Public Sub New()
            _parametros = New ListParametroConsulta
            listaColunas = New ListColunaParametro
        End Sub

        Public Function BuscarDados(parametros As ListParametroConsulta) As Recordset
            Dim prospectBLL As New GerProspect

            Return CType(prospectBLL.ConsultarVeiculoDeDivulgacao(GerProspect.EnumAtInatDivulg.Todos), Global.Talledex.UAU.DAL.BusinessEntity).DefaultView
        End Function

    End Class

End Namespace
