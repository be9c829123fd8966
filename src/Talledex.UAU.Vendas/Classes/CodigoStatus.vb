' COM-visible holder for a single integer status code, kept in a private auto-implemented property
' and exposed through codigo.
Imports System.Runtime.InteropServices

Namespace Classes
<ComClass()> _
Public Class CodigoStatus

#Region "Variáveis"

Private Property _codigo As Integer

#End Region

#Region "Propriedades"
    Public Property codigo() As Integer
        Get
            Return Me._codigo
        End Get
        Set(ByVal value As Integer)
            Me._codigo = value
        End Set
    End Property
#End Region

End Class
End Namespace
