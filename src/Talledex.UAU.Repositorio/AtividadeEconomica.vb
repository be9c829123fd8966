' COM-facing table class that turns an activity code into a "code - description" label and can
' also mask the code.
Imports System.Runtime.InteropServices
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AtividadeEconomica : Inherits _AtividadeEconomica
  Public Sub New()
  End Sub

  Public Function RetornaDescricao(ByVal codigoAtividade As String,
                                   Optional ByVal formatarRetorno As Boolean = False) As String
    Try

      ' A separate instance is loaded, so rows already held by Me are left untouched.
      Dim atividade As New AtividadeEconomica

      Dim retorno As String = ""

      With atividade
        ' If the key is not found, the result is the empty string. A row with a null Codigo_aec
        ' also gives the empty string.
        If Not .LoadByPrimaryKey(codigoAtividade) Then
          Return retorno
        End If

        If (.RowCount > 0) AndAlso (Not .IsColumnNull("Codigo_aec")) Then
          If formatarRetorno Then
            ' The code is cast to Integer and masked, so 4120400 becomes "4120-4/00". A
            ' non-numeric code throws from CInt.
            retorno = String.Format("{0} - {1}", CInt(.Codigo_aec).ToString("0###-#/##"), .Descricao_aec)
            Return retorno
          End If

          retorno = String.Format("{0} - {1}", .Codigo_aec, .Descricao_aec)
        End If
      End With

      Return retorno
    Catch ex As Exception
      Throw
    End Try

  End Function
End Class
