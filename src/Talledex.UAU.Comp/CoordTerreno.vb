''' <summary>
''' Holds a list of plot coordinate records that COM clients fill one at a time through
''' AdicionarCoordenadaNaLista, while .NET code reads or replaces the whole list through
''' ListaCoordenadas, which is hidden from COM.
''' </summary>
<ComClass()>
Public Class CoordTerreno

    Private listaCoord As New List(Of Talledex.UAU.Repositorio.CoordenadasTerrenoInfo)


    <System.Runtime.InteropServices.ComVisible(False)>
    Public Property ListaCoordenadas() As List(Of Talledex.UAU.Repositorio.CoordenadasTerrenoInfo)
        Get
            Return listaCoord
        End Get
        Set(value As List(Of Talledex.UAU.Repositorio.CoordenadasTerrenoInfo))
            listaCoord = value
        End Set
    End Property

    Public Sub AdicionarCoordenadaNaLista(ByVal coordenada As Talledex.UAU.Repositorio.CoordenadasTerrenoInfo)
        Try
            ' A Nothing argument is skipped without error, so the list never holds Nothing from
            ' this path.
            If coordenada IsNot Nothing Then
                listaCoord.Add(coordenada)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


End Class
