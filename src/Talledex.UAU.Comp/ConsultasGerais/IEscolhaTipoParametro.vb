' Contract for a parameter chooser: settable multi-selection, Numero and restriction values, plus
' read-only description, formatted selected items and return column names.
Imports System.Collections.Generic

Namespace ConsultasGerais
Public Interface IEscolhaTipoParametro
    Property MultiSelecao() As Boolean
    Property Numero() As String
    Property Restrito() As Boolean
    ReadOnly Property Descricao() As String
    ReadOnly Property ItensSelecionadosFormatados() As String
    ReadOnly Property ColunaRetorno() As List(Of String)
End Interface
End Namespace
