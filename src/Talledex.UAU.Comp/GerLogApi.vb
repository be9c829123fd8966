' Buffers log entries in an in-memory list held by a lazily created shared instance, and stores
' them as rows of the LogUAUApi table. GravarLogUsoApi turns the whole Data list into one string
' through Compactador and inserts it as a single row on a background task.
' ConsultarLogUsoApiCompactadoComRemover and ConsultarLogApiLimiteQuantidade read rows back
' through LogUAUApi and delete each row after converting it. ConsultarLogUsoApi instead refills
' Data from every stored row, and Dispose clears the shared instance.
Option Explicit

Imports Talledex.UAU.Repositorio


Public Class GerLogApi
    Implements IDisposable

    Shared LogApi As GerLogApi

    ''' <summary>
    ''' Get creates the instance on first access and returns that same object until Dispose sets the
    ''' field back to Nothing.
    ''' </summary>
    Public Shared ReadOnly Property [Get] As GerLogApi
        Get
            If LogApi Is Nothing Then LogApi = New GerLogApi
            Return LogApi
        End Get
    End Property

    Public Sub New()
        Data = New List(Of Object)
    End Sub

    Public Property Data As List(Of Object)

    Public Sub GravarLogUsoApi()

        Try
            ' A Data list that is Nothing or empty writes no row, so an idle buffer never produces
            ' empty log rows.
            If Data Is Nothing OrElse Data.Count = 0 Then Exit Sub
            ' The task stores a copy of Data taken when this method is called. Errors inside the
            ' task never reach this Try, which only covers starting it.
            Dim copiaData As List(Of Object) = New List(Of Object)(Data)
            Task.Run(Sub()
                         Dim compactador = New Compactador
                         Dim logEntity As LogUAUApiInfo = New LogUAUApiInfo
                         Dim logApiBo As LogUAUApi = New LogUAUApi

                         ' The whole list becomes one column value, so one call yields one row
                         ' whatever the entry count.
                         logEntity.Log_luapi = compactador.CompactarObjectString(copiaData)

                         logApiBo.Insert(logEntity)

                     End Sub)

        Catch ex As Exception
        End Try

    End Sub

    Public Function QuantidadeLogUsoApi() As Integer

        Try
            Dim logApiBo As LogUAUApi = New LogUAUApi
            Dim value As Integer

            Dim sql As String = "SELECT COUNT(*) FROM LogUAUApi"

            ' COUNT(*) counts stored rows, not entries; a row holding five entries counts as one.
            value = CType(logApiBo.LoadSqlRecordset(sql).Fields(0).Value, Integer)

            Return value

        Catch ex As Exception
            Throw
        End Try


    End Function

    Public Function ConsultarLogUsoApiCompactadoComRemover() As Byte()

        Try

            Dim logApiBo As LogUAUApi = New LogUAUApi
            Dim compactador = New Compactador
            Dim deCompactada As Byte()
            Dim resultado As String

            ' Only a single row is loaded. With an empty table RowCount is zero and the caller
            ' gets Nothing rather than an empty array.
            logApiBo.LoadByTopOne()

            If logApiBo.RowCount > 0 Then

                resultado = logApiBo.Log_luapi

                deCompactada = compactador.DesCompactarObjectStringBuffer(resultado)


                ' The row is deleted only after its content was converted, so an exception during
                ' conversion leaves it in the table and is rethrown.
                ExcluirLogUsoApi(logApiBo.Id_luapi)

                Return deCompactada
            Else

                Return Nothing

            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ConsultarLogApiLimiteQuantidade(quantidade As Integer) As List(Of Byte())

        Try

            Dim logApiBo As LogUAUApi = New LogUAUApi
            Dim compactador = New Compactador
            Dim listBytes = New List(Of Byte())
            Dim resultado As String = CStr(0)
            Dim deCompactada As Byte() = Nothing


            ' Each loaded row is deleted as soon as its bytes are produced, before the reader
            ' moves to the next row.
            logApiBo.LoadByQuantidade(quantidade)

            If logApiBo.RowCount > 0 Then

                While Not logApiBo.DefaultView.EOF

                    deCompactada = Nothing

                    resultado = logApiBo.Log_luapi
                    deCompactada = compactador.CompactarConteudoString(resultado, Nothing)

                    ExcluirLogUsoApi(logApiBo.Id_luapi)
                    listBytes.Add(deCompactada)
                    logApiBo.MoveNext()
                End While

            Else

                ' An empty result returns Nothing, not an empty list.
                Return Nothing

            End If

            Return listBytes

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Sub ConsultarLogUsoApi()

        Try

            Dim logApiBo As LogUAUApi = New LogUAUApi
            Dim compactador = New Compactador

            logApiBo.LoadAll()

            ' Data is replaced rather than appended to, so entries buffered before this call are
            ' dropped; each stored row's list is then flattened into it in row order.
            Data = New List(Of Object)

            While Not logApiBo.DefaultView.EOF


                Dim logCarregar = compactador.DesCompactarObjectString(Of List(Of Object))(logApiBo.Log_luapi)
                Data.AddRange(logCarregar.ToArray)
                logApiBo.MoveNext()
            End While

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ExcluirLogUsoApi(Id_luapi As Integer)

        Try

            Dim logApiBo As LogUAUApi = New LogUAUApi()

            ' The deletion uses a LogUAUApi object separate from the caller's reader.
            logApiBo.Delete(Id_luapi)


        Catch ex As Exception
            Throw
        End Try

    End Sub

    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)

        If Not disposedValue Then

        End If

        disposedValue = True
    End Sub

#Region " IDisposable Support "
    Private disposedValue As Boolean ' To detect redundant calls

    Public Overloads Sub Dispose() Implements IDisposable.Dispose

        Dispose(True)

        If Not LogApi Is Nothing Then

            GC.SuppressFinalize(LogApi)

        End If

        ' Clearing the field makes the next Get create a fresh instance with an empty Data list.
        LogApi = Nothing

    End Sub
#End Region
End Class
