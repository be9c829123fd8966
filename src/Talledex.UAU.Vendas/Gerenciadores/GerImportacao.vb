' Keeps a list of inconsistency messages in a COM-visible class; the constructor creates it empty,
' so the property never returns Nothing.
Imports UAU.Vendas
Imports System.Runtime.InteropServices
Imports UAU.Helpers
Imports UAU.Helpers.Utils

Namespace Gerenciadores
<ComClass()>
Public Class GerImportacao

    Public Sub New()
        _inconsistencias = New List(Of String)
    End Sub

#Region "Propriedades Readyonly"
    Private _inconsistencias As List(Of String)
    ''' <summary>
    ''' ReadOnly fixes only the reference, so callers share this list and can add or clear its
    ''' items.
    ''' </summary>
    Public ReadOnly Property Inconsistencias As List(Of String)
        Get
            Return Me._inconsistencias
        End Get
    End Property
#End Region

End Class
End Namespace
