' Computes the next free FichaFunc number for an employee and NumTOc value as the current maximum
' plus one.
Imports Talledex.UAU.Repositorio

Public Class RotinasGeraisFolha

   Public Function BuscaNumFichaFunc(ByVal lngNumCapRH As Integer, ByVal intNumToc As Integer) As Integer

      Dim objRec As New UAUADODB.Recordset
      Dim strSql As New Text.StringBuilder
      Dim objBanco As New FichaFunc

      With strSql
         .AppendFormat(" SELECT MAX(Num_FFunc) AS Maximo FROM FichaFunc WHERE NumCapRH_FFUnc = {0}", lngNumCapRH)
         .AppendFormat(" AND NumTOc_FFunc = {0}", intNumToc)
      End With

      objRec = objBanco.ExecuteSql(strSql.ToString)

      BuscaNumFichaFunc = 1

      If Not objRec.EOF Then
         ' MAX over no rows returns one NULL row, so a first record gets 0 + 1 = 1; an existing
         ' maximum of 4 gives 5.
         BuscaNumFichaFunc = CInt(IIf(IsDBNull(objRec.Fields("Maximo").Value), 0, objRec.Fields("Maximo").Value)) + 1
      End If

   End Function

End Class
