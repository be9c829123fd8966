' Joins the Valor of each ItemSelecionado, in list order, into one comma-separated string, with
' different quoting rules per method. Every method removes the trailing commas with TrimEnd, and
' each Valor must not be Nothing. PadraoSemAspas also writes the unquoted text back into each
' item, so ComAspasNoInicioFim changes the caller's list as well.
Namespace ConsultasGerais

    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
    Public Class FormatarValoresSelecionados

        Public Shared Function ComAspasSeparandoCampos(itemSelecionado As ListItensSelecionados) As String
            Dim cod As String = "" 'Código de cada Empresa
            For Each itemSel As ItemSelecionado In itemSelecionado

                ' Values "1,2" and "3;4" give "'1','2','3|4'", and an empty list gives "".
                Dim valoresSeparados() As String = itemSel.Valor.Split(",")
                For Each item In valoresSeparados
                    item = item.Replace("'", "")
                    cod = cod & "'" & item.Replace(";", "|") & "',"
                Next
            Next
            Return cod.TrimEnd(",")
        End Function

        Public Shared Function ComAspasNoInicioFim(itemSelecionado As ListItensSelecionados) As String
            ' An empty list gives "''", and "1" with "2" gives "'1,2'".
            Return "'" & PadraoSemAspas(itemSelecionado) & "'"
        End Function

        ''' <summary>
        ''' Each Valor needs at least three comma-separated parts or indexing throws, and any extra
        ''' parts are dropped; for example, "5,A,X" becomes "'5/A|X'".
        ''' </summary>
        Public Shared Function ComAspasNoInicioFimTresParametros(itemSelecionado As ListItensSelecionados) As String
            Dim itemFormatado As String = ""
            Dim itemSeparado() As String 'Item Selecionado separado para tratar Nota e Data individualmente
            For Each itemSel As ItemSelecionado In itemSelecionado
                itemSeparado = itemSel.Valor.Split(",")
                itemFormatado = itemFormatado & itemSeparado(0) & "/" 'Nota
                itemFormatado = itemFormatado & itemSeparado(1) & "|" 'Série
                itemFormatado = itemFormatado & itemSeparado(2) & "," 'Data
            Next
            Return "'" & itemFormatado.TrimEnd(",") & "'"
        End Function

        Public Shared Function PadraoSemAspas(itemSelecionado As ListItensSelecionados) As String
            Dim cod As String = "" 'Código de cada Empresa
            For Each itemSel As ItemSelecionado In itemSelecionado
                itemSel.Valor = itemSel.Valor.ToString().Replace("'", "")
                cod = cod & itemSel.Valor.ToString().Replace(";", "|") & ","
            Next
            ' TrimEnd removes every trailing comma, so a last value that ends in "," loses it too.
            Return cod.TrimEnd(",")
        End Function

    End Class

End Namespace
