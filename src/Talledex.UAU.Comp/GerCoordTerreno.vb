' Saves the ordered coordinate points of a plot by comparing the stored points with a new list and
' rewriting the whole set when they differ. GravarCoordenadas loads the stored rows through
' ConsultarCoordenadas and copies them into a DataTable. It then deletes every stored row, inserts
' the new list, or does both. The private helpers delete rows by code and sequence number, and
' insert points numbered from 1 in list order. Errors are rethrown, so a returned
' ResultadoExecucao always reports success.
Imports Talledex.UAU.Repositorio

<ComClass()>
Public Class GerCoordTerreno

    ''' <summary>
    ''' Returns the entity loaded with every row whose Codigo_CoorTerr equals the given code, in
    ''' ascending NumSeq_CoorTerr order; GravarCoordenadas passes the plot code here because inserts
    ''' store it in that column.
    ''' </summary>
    Public Function ConsultarCoordenadas(ByVal CodigoCoordenada As String) As CoordenadasTerreno
        Dim GerCoord As New CoordenadasTerreno
        Try
            With GerCoord
                .Where.Codigo_CoorTerr.Value = CodigoCoordenada
                .Query.AddOrderBy("NumSeq_CoorTerr", Talledex.UAU.DAL.WhereParameter.Dir.ASC)
                .Query.Load()
            End With
            Return GerCoord
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Overwrites the code and sequence on the caller's own objects, so afterwards the list items
    ''' carry the plot code and the numbers 1, 2, 3 in list order; each point is inserted on its
    ''' own.
    ''' </summary>
    Private Sub InserirListaCoordenadas(ByVal ListaInfoCoordendas As List(Of CoordenadasTerrenoInfo), ByVal CodigoTerreno As String)
        Dim contSeq As Integer
        Try
            contSeq = 1
            For Each coordenadaInfo As CoordenadasTerrenoInfo In ListaInfoCoordendas
                coordenadaInfo.Codigo_CoorTerr = CodigoTerreno
                coordenadaInfo.NumSeq_CoorTerr = contSeq
                InserirCoordenadaTerreno(coordenadaInfo)
                contSeq = contSeq + 1
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub InserirCoordenadaTerreno(ByVal coordTerrenoInfo As CoordenadasTerrenoInfo)
        Try
            ' A new entity is created for each point and disposed after its single insert.
            Using CoordTerreno As New CoordenadasTerreno()
                CoordTerreno.Insert(coordTerrenoInfo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ExcluirListaCoordenadas(ByVal ListaDtCoordendas As DataTable)
        Try
            Dim infoCoordenada As CoordenadasTerrenoInfo
            For Each Drow As DataRow In ListaDtCoordendas.Rows
                infoCoordenada = New CoordenadasTerrenoInfo
                ' Only the two key columns are read, since the delete needs nothing else.
                infoCoordenada.NumSeq_CoorTerr = CInt(Drow("NumSeq_CoorTerr"))
                infoCoordenada.Codigo_CoorTerr = CStr(Drow("Codigo_CoorTerr"))
                ExcluirCoordenadaTerreno(infoCoordenada)
            Next
        Catch ex As Exception
            ' Any failure is thrown to the caller; rows deleted before the failure stay
            ' deleted.
            Throw
        End Try
    End Sub

    Private Sub ExcluirCoordenadaTerreno(ByVal coordTerrenoInfo As CoordenadasTerrenoInfo)
        Try
            Using CoordTerreno As New CoordenadasTerreno()
                CoordTerreno.Delete(coordTerrenoInfo.Codigo_CoorTerr, coordTerrenoInfo.NumSeq_CoorTerr)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GravarCoordenadas(ByVal ListaCoordTerrenoInfo As List(Of CoordenadasTerrenoInfo), ByVal CodigoTerreno As String) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao()
        resultadoExecucao.Sucesso = True
        Try
            Dim dtListaCoordenadas As New DataTable
            Dim dtsListaCoordenadas As New DataSet
            Dim balancoPreExiste As Boolean = False

            ' Copies the stored rows, in sequence order, into a DataSet so they can be walked as
            ' DataRows; Tables(0) is then taken as that result.
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(dtsListaCoordenadas, ConsultarCoordenadas(CodigoTerreno).DefaultView, "CoordenadasTerreno")
            dtListaCoordenadas = dtsListaCoordenadas.Tables(0)

            ' With no stored rows only an insert can be needed, and an empty new list with nothing
            ' stored changes nothing.
            If dtListaCoordenadas.Rows.Count > 0 Then

                If ListaCoordTerrenoInfo.Count = 0 Then
                    ' An empty new list clears the plot. A failure is thrown to the caller.
                    ExcluirListaCoordenadas(dtListaCoordenadas)
                    Return resultadoExecucao
                End If

                Dim cordExiste As Integer = 0
                Dim latitudeGrid As String
                Dim longitudeGrid As String

                ' First pass: a stored point whose latitude and longitude appear nowhere in the
                ' new list forces a full replace, which deletes all stored rows and then inserts
                ' the whole new list.
                For Each dr As DataRow In dtListaCoordenadas.Rows
                    latitudeGrid = CStr(dr("Latitude_CoorTerr"))
                    longitudeGrid = CStr(dr("Longitude_CoorTerr"))
                    If ListaCoordTerrenoInfo.Where(Function(obj) obj.Latitude_CoorTerr = latitudeGrid And obj.Longitude_CoorTerr = longitudeGrid).Count <= 0 Then
                        cordExiste = 1
                        ExcluirListaCoordenadas(dtListaCoordenadas)

                        InserirListaCoordenadas(ListaCoordTerrenoInfo, CodigoTerreno)
                        balancoPreExiste = True
                        Exit For
                    End If
                Next

                ' Runs only when every stored point is in the new list, and replaces as soon as
                ' any stored row differs from any new point: stored A with new A is kept, stored A
                ' with new A, B is replaced, and stored A, B with new A, B is also rewritten.
                If cordExiste = 0 Then
                    For Each coordInfo As CoordenadasTerrenoInfo In ListaCoordTerrenoInfo
                        For Each dr As DataRow In dtListaCoordenadas.Rows
                            latitudeGrid = CStr(dr("Latitude_CoorTerr"))
                            longitudeGrid = CStr(dr("Longitude_CoorTerr"))
                            If Not (latitudeGrid = coordInfo.Latitude_CoorTerr And longitudeGrid = coordInfo.Longitude_CoorTerr) Then
                                ExcluirListaCoordenadas(dtListaCoordenadas)

                                InserirListaCoordenadas(ListaCoordTerrenoInfo, CodigoTerreno)
                                balancoPreExiste = True
                                Exit For
                            End If
                        Next
                        ' Ends the outer loop once a replace has run, so the rewrite happens at
                        ' most once per call.
                        If balancoPreExiste Then
                            Exit For
                        End If
                    Next
                End If
            Else
                If ListaCoordTerrenoInfo.Count > 0 Then
                    InserirListaCoordenadas(ListaCoordTerrenoInfo, CodigoTerreno)
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
        Return resultadoExecucao
    End Function
End Class
