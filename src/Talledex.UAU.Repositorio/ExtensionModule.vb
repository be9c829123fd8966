Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Threading.Tasks
''' <summary>
''' Helpers that turn the records loaded in an IListable into typed lists, dictionaries or single
''' objects.
''' </summary>
Public Module ExtensionModule
    ''' <summary>
    ''' Método que cria e preenche uma lista de objetos a partir de um repositório.
    ''' </summary>
    ''' <typeparam name="T">Tipo do objeto de retorno.</typeparam>
    ''' <param name="repositorio">IListable</param>
    ''' <returns>Objeto preenchido com dados</returns>
    <ComVisible(False), System.Runtime.CompilerServices.Extension()>
    Public Function ToList(Of T)(repositorio As IListable) As List(Of T)

        ' Instancia a lista que será retornada
        Dim resultList = New List(Of T)()

        ' Descobre o tipo dos elementos da lista
        Dim type = resultList.GetType().GetGenericArguments()(0)

        ' Instancia o adaptador que irá preencher a dataTable
        Dim table As New DataTable

        ' Instancia uma tabela temporária com os índices como chave
        Dim tempResults As New SortedDictionary(Of Integer, T)


        With repositorio
            ' With no records, an empty list is returned rather than Nothing.
            If .QuantidadeRegistros > 0 Then
                ' Copies the loaded recordset into a DataTable so rows can be read by index.
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(table, .Registros)

                ' Rows are converted in parallel, so they finish in any order. QuantidadeRegistros
                ' must not exceed the rows filled, or Rows(index) fails.
                Parallel.For(0, .QuantidadeRegistros,
                                               Sub(index)
                                                   ' SortedDictionary is not thread-safe, so each
                                                   ' insert is locked. Keying by row index restores
                                                   ' query order: if row 2 finishes before row 0, it
                                                   ' still lands after it.
                                                   SyncLock tempResults
                                                       tempResults.Add(index, ExtensionModule.Populate(type, table.Rows(index)))
                                                   End SyncLock
                                               End Sub)

                ' Corrige a ordem dos elementos da lista
                resultList.AddRange(tempResults.[Select](Function(pair) pair.Value).ToList())
            End If
        End With

        Return resultList
    End Function

    ''' <param name="Query">Consulta SQL</param>
    ''' <inheritdoc Cref="ToList(Of T)(IListable)"/>
    <ComVisible(False), System.Runtime.CompilerServices.Extension()>
    Public Function ToList(Of T)(repositorio As IListable, Query As String) As List(Of T)
        ' An empty Query keeps the records already loaded. In VB a Nothing string also equals
        ' String.Empty, so Nothing skips the reload too.
        If Query <> String.Empty Then repositorio.CarregarConsulta(Query)
        Return ToList(Of T)(repositorio)
    End Function

    ''' <summary>
    ''' Cria e preenche o objeto.
    ''' </summary>
    ''' <param name="T">Tipo do objeto de retorno.</param>
    ''' <param name="row">Objeto de tipo DataRow.</param>
    ''' <returns>Objeto preenchido.</returns>
    Private Function Populate(T As Type, row As DataRow) As [Object]
        ' Instancia um objeto do tipo recebido
        Dim retorno As [Object] = Activator.CreateInstance(T)

        ' Placeholder only; replaced by the column value on each pass.
        Dim dbValue As New [Object]

        ' Lista as proriedades da classe e preenche
        For Each prop As PropertyInfo In retorno.[GetType]().GetProperties()

            Try
                ' A property with no matching column makes Item throw, so that property is skipped
                ' and keeps its default.
                dbValue = row.Item(prop.Name)
            Catch ex As Exception
                Continue For
            End Try

            ' Database nulls leave the property at its default value.
            If IsDBNull(dbValue) Then Continue For

            ' Tenta atribuir o valor na propriedade
            Try
                ' Converts when the column type differs, for example an Int16 column into an
                ' Integer property. A failed conversion propagates to the caller.
                If prop.PropertyType IsNot dbValue.GetType Then dbValue = Convert.ChangeType(dbValue, prop.PropertyType)
                prop.SetValue(retorno, dbValue, Nothing)
            Catch ex As Exception
                Throw ex
            End Try
        Next

        Return retorno
    End Function

    ''' <summary>
    ''' Método que cria um dicionário a partir de um repositório.
    ''' </summary>
    ''' <typeparam name="TKey">Tipo da chave de seleção.</typeparam>
    ''' <typeparam name="TValue">Tipo do valor de seleção.</typeparam>
    ''' <param name="repositorio">IListable</param>
    ''' <param name="keyName">Nome do campo do repositório para ser utilizado como chave de seleção</param>
    ''' <param name="valueName">Nome do campo do repositório para ser utilizado como valor de seleção</param>
    ''' <returns>Dicionário preenchido com dados</returns>
    <ComVisible(False), System.Runtime.CompilerServices.Extension()>
    Public Function ToDictionary(Of TKey, TValue)(repositorio As IListable, keyName As String, valueName As String) As Dictionary(Of TKey, TValue)
        Try
            Dim retorno As New Dictionary(Of TKey, TValue)
            Dim table As New DataTable
            Dim temp As New SortedDictionary(Of Integer, Object)
            With repositorio
                If .QuantidadeRegistros > 0 Then
                    Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(table, .Registros)
                    ' Same ordered parallel read as ToList. The lock is required because
                    ' SortedDictionary is not thread-safe.
                    Parallel.For(0, .QuantidadeRegistros,
                        Sub(index)
                            SyncLock temp
                                temp.Add(index, New With {.key = table.Rows(index)(keyName), .value = table.Rows(index)(valueName)})
                            End SyncLock
                        End Sub)
                    temp.[Select](Function(pair) pair.Value).ToList.ForEach(
                        Sub(x)
                            ' On duplicate keys the first row in query order wins and later rows
                            ' are ignored.
                            If Not retorno.ContainsKey(x.key) Then retorno.Add(x.key, x.value)
                        End Sub)
                End If
            End With
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <param name="Query">Consulta SQL</param>
    ''' <inheritdoc Cref="ToDictionary(Of TKey, TValue)(IListable, String, String)"/>
    <ComVisible(False), System.Runtime.CompilerServices.Extension()>
    Public Function ToDictionary(Of TKey, TValue)(repositorio As IListable, keyName As String, valueName As String, Query As String) As Dictionary(Of TKey, TValue)
        ' An empty Query keeps the records already loaded. In VB a Nothing string also equals
        ' String.Empty, so Nothing skips the reload too.
        If Query <> String.Empty Then repositorio.CarregarConsulta(Query)
        Return ToDictionary(Of TKey, TValue)(repositorio, keyName, valueName)
    End Function


    ''' <summary>
    ''' Método que cria um objeto a partir do primeiro registro de um repositório.
    ''' </summary>
    ''' <typeparam name="T">Tipo do objeto de retorno.</typeparam>
    ''' <param name="repositorio">IListable</param>
    ''' <returns>Objeto de tipo T preenchido com dados</returns>
    <ComVisible(False), System.Runtime.CompilerServices.Extension()>
    Public Function ConvertTo(Of T)(repositorio As IListable) As T
        Dim type = GetType(T)
        ' T needs a parameterless constructor. With no records, this default instance is returned
        ' rather than Nothing.
        Dim retorno As Object = Activator.CreateInstance(type)

        ' Instancia o adaptador que irá preencher a dataTable
        Dim table As New DataTable

        With repositorio
            If .QuantidadeRegistros > 0 Then
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(table, .Registros)
                ' Only the first row is used; any further rows are ignored.
                retorno = Populate(type, table.Rows(0))
            End If
        End With

        Return retorno
    End Function

    ''' <param name="query">Consulta SQL</param>
    ''' <inheritdoc Cref="ConvertTo(Of T)(IListable)"/>
    <ComVisible(False), System.Runtime.CompilerServices.Extension()>
    Public Function ConvertTo(Of T)(repositorio As IListable, query As String) As T
        ' Null or empty query keeps the records already loaded.
        If Not [String].IsNullOrEmpty(query) Then
            repositorio.CarregarConsulta(query)
        End If
        Return ConvertTo(Of T)(repositorio)
    End Function

End Module
