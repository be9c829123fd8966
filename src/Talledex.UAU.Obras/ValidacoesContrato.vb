' Exposes a partial class to COM through the ComClass attribute.
Imports System.Net.WebRequestMethods
Imports Talledex.UAU.Comp.Batch
Imports Talledex.UAU.Dal
Imports Talledex.UAU.Helpers

<ComClass()>
Partial Public Class ValidacoesContrato

    ''' <summary>
    ''' COM clients need this public parameterless constructor to create instances.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

End Class
