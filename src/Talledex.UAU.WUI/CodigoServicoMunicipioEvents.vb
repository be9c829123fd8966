Option Explicit On

Imports System.Windows.Forms
Imports System.Data

Public Class CodigoServicoMunicipioEvents

    ''' <summary>
    ''' One form instance is reused on every pass of the loop, so the grid filled before it
    ''' keeps its rows.
    ''' </summary>
    Private Formulario As New Talledex.UAU.WUI.CodigoServicoMunicipioForms
    ''' <summary>
    ''' Obtém a linha a ser selecionada no formulário.
    ''' </summary>
    Private LinhaSelecionadaValue As DataRow = Nothing

    ''' <summary>
    ''' Abre a tela para seleção da alíquota do serviço.
    ''' </summary>
    ''' <param name="dados">Se passado um datatable já carrega os valores no datagrid 
    ''' do formulário para exibição e seleção.</param>
    Public Sub Start(ByVal dados As DataTable)
        Me.Formulario.preencheDataGridView(dados)

        ' The dialog keeps reopening until a row is chosen, so Start returns only with a
        ' selection. If a row was already chosen, a later call skips the dialog.
        Do While Me.LinhaSelecionadaValue Is Nothing
            Me.Formulario.ShowDialog()

            If Me.Formulario.LinhaSelecionada Is Nothing Then
                MessageBox.Show("É necessário selecionar a alíquota do código de serviço do município!", "Talledex (UAU - Fiscal)", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Me.LinhaSelecionadaValue = Me.Formulario.LinhaSelecionada
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Obtém a linha que foi selecionada do DataTable passado para
    ''' o formulário.
    ''' </summary>
    Public ReadOnly Property LinhaSelecionada() As DataRow
        Get
            ' This is Nothing until Start has returned.
            Return Me.LinhaSelecionadaValue
        End Get
    End Property

End Class
