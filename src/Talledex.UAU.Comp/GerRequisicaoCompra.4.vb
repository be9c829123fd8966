' Helper for GerRequisicaoCompra that removes chosen entries from a comma-separated list and
' rebuilds it with uniform ", " spacing.
Imports System.Data.SqlTypes
Imports Talledex.UAU.Comp.Estruturas
Imports Talledex.UAU.Conf
Imports Talledex.UAU.Conf.PPE
Imports Talledex.UAU.Contab
Imports Talledex.UAU.Comp.Eventos
Imports UAU.BoletoRegistroOnLine.CnabUtilGB
Imports Talledex.UAU
Imports Talledex.UAU.Comp.Utils
Imports System.Security.Cryptography.Xml
Imports Talledex.UAU.ES
Imports System.Linq
Imports UAU.Dal.Interfaces
Imports UAU.Dal
Imports System.Web.Script.Serialization

Partial Public Class GerRequisicaoCompra

    Private Function RemoverValoresString(ByVal valoresString As String, ByVal valoresParaRemover As String()) As String

        Dim separador = ", "

        Dim partes = valoresString.Split(","c)
        ' Entries are trimmed before an exact, case-sensitive match, so "A, LIB,B" with {"LIB"}
        ' gives "A, B"; blank entries from doubled commas stay unless "" is listed.
        Dim partesSemLib = partes.Select(Function(v) v.Trim()).Where(Function(v) Not valoresParaRemover.Contains(v))

        Return String.Join(separador, partesSemLib)

    End Function

End Class
