''' <summary>
''' Process codes of the custom required-field checks that callers name through the class
''' (ValidarEstruturaDados.EnumSituacao); the generic ValidarEstruturaDados(Of ,) takes them as
''' codigoProcesso. A prospect's registration is process 2.
''' </summary>
Public Class ValidarEstruturaDados

    Public Enum EnumSituacao As Short
        Cadastro = 2
    End Enum

End Class
