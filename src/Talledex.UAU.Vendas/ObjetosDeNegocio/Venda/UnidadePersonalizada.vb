' Plain data object that carries the four values IUnidadePersonalizada requires as
' auto-properties; the empty constructor leaves the integers at zero and Obra as Nothing until a
' caller sets them.
Imports UAU.Vendas.IOC

Namespace ObjetosDeNegocio.Venda
Public Class UnidadePersonalizada
    Implements IUnidadePersonalizada

#Region "Construtor"
    Sub New()

    End Sub

#End Region

#Region "Struct"

    Public Property Empresa As Integer Implements IUnidadePersonalizada.Empresa

    Public Property Obra As String Implements IUnidadePersonalizada.Obra

    Public Property Codigo As Integer Implements IUnidadePersonalizada.Codigo

    Public Property Numero As Integer Implements IUnidadePersonalizada.Numero

#End Region

End Class
End Namespace
