''' <summary>
''' Program codes of the screens whose permissions the components check.
''' </summary>
Public Class TelasConhecidas

    Public Const CLPROVISIONADO As String = "CLPROVISIONADO"
    Public Const FIALTERAFORN As String = "FIALTERAFORN"
    Public Const FICONFQANTECIPADO As String = "FICONFQANTECIPADO"

End Class
