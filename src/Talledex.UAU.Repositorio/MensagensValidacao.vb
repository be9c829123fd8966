''' <summary>
''' The complement the table classes give ExceptionValoresInvalidos when required columns came
''' without a value (their names follow in the message).
''' </summary>
Friend NotInheritable Class ConstMsgUAU
    Public Const MsgArgumentoNulo As String = "Valores nulos não são permitidos."
End Class

Friend NotInheritable Class Erros
    Public Const VALORES_INVALIDOS__NULL As String = ConstMsgUAU.MsgArgumentoNulo
End Class
