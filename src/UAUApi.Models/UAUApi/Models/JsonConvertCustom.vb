' Converts DataSet and DataTable objects to and from indented JSON with Newtonsoft.Json, using two
' nested converters. Each table is written as an array whose first element maps column names to
' assembly-qualified type names and whose later elements are row objects. The four public shared
' methods build fresh settings with the matching converter, hand the work to JsonConvert and
' rethrow any exception unchanged. On write, SetValidaValor shapes each cell; on read,
' ResolverTipoColuna checks each header type against a fixed list before the column is created,
' and GetValidaValor turns each row token back into a cell value.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace UAUApi.Models
    Public Class JsonConvertCustom

        ''' <summary>
        ''' Each call makes its own settings, so nothing is shared between calls; the Catch only
        ''' rethrows, so callers see the original exception and stack.
        ''' </summary>
        Public Shared Function SerializeDataSet(o As DataSet) As String
            Try
                Dim settings As New JsonSerializerSettings()
                settings.Converters.Add(New JsonConverterDataSet())
                settings.Formatting = Formatting.Indented
                Return JsonConvert.SerializeObject(o, settings)
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Shared Function SerializeDataTable(o As DataTable) As String
            Try
                Dim settings As New JsonSerializerSettings()
                settings.Converters.Add(New JsonConverterDataTable())
                settings.Formatting = Formatting.Indented
                Return JsonConvert.SerializeObject(o, settings)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Input must have the layout the DataSet converter writes; an unknown or disallowed column
        ''' type ends the whole call with an exception.
        ''' </summary>
        Public Shared Function DeserializeDataSet(json As String) As DataSet
            Try
                Dim settings As New JsonSerializerSettings()
                settings.Converters.Add(New JsonConverterDataSet())
                settings.Formatting = Formatting.Indented
                Return JsonConvert.DeserializeObject(Of DataSet)(json, settings)
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Shared Function DeserializeDataTable(json As String) As DataTable
            Try
                Dim settings As New JsonSerializerSettings()
                settings.Converters.Add(New JsonConverterDataTable())
                settings.Formatting = Formatting.Indented
                Return JsonConvert.DeserializeObject(Of DataTable)(json, settings)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' ResolverTipoColuna matches against this list by exact Type, so any type not listed here,
        ''' including a derived type, is refused even when it resolves.
        ''' </summary>
        Private Shared ReadOnly TiposColunaPermitidos As Type() = {
            GetType(Boolean), GetType(Byte), GetType(SByte), GetType(Char),
            GetType(Short), GetType(UShort), GetType(Integer), GetType(UInteger),
            GetType(Long), GetType(ULong), GetType(Single), GetType(Double),
            GetType(Decimal), GetType(DateTime), GetType(DateTimeOffset), GetType(TimeSpan),
            GetType(Guid), GetType(String), GetType(Byte()), GetType(Object)}

        Private Shared Function ResolverTipoColuna(nomeTipo As String) As Type
            ' Passing True makes an unresolvable name throw instead of returning Nothing, so the
            ' list check below always has a type to test.
            Dim tipo As Type = Type.GetType(nomeTipo, True)
            If Array.IndexOf(TiposColunaPermitidos, tipo) < 0 Then
                Throw New JsonSerializationException("Tipo de coluna não suportado: " & tipo.FullName)
            End If
            Return tipo
        End Function

        ''' <summary>
        ''' Shapes a cell for writing: DBNull becomes the text "null", which GetValidaValor reads
        ''' back as DBNull. Nothing becomes the type's default, such as 0 for Integer, or stays
        ''' Nothing where CreateInstance fails, as for String, which has no parameterless
        ''' constructor.
        ''' </summary>
        Protected Shared Function SetValidaValor(value As Object, tipo As Type) As Object
            If value Is Nothing Then
                Try
                    Return Activator.CreateInstance(tipo)
                Catch ex As Exception
                    Return value
                End Try
            ElseIf IsDBNull(value) Then
                Return "null"
            Else
                Return value
            End If
        End Function

        ''' <summary>
        ''' Shapes a token for a cell on reading. A property missing from the row object arrives as
        ''' Nothing and becomes the column type's default, for example False for a Boolean column,
        ''' or Nothing when no instance can be made.
        ''' </summary>
        Protected Shared Function GetValidaValor(value As Object, tipo As Type) As Object
            If value Is Nothing Then
                Try
                    Return Activator.CreateInstance(tipo)
                Catch ex As Exception
                    Return value
                End Try
            ElseIf IsDBNull(value) OrElse value.ToString() = "null" Then
                Try
                    Return DBNull.Value
                Catch ex As Exception
                    Try
                        Activator.CreateInstance(tipo)
                        Return value
                    Catch ex2 As Exception
                        Return value
                    End Try
                End Try
            Else
                ' A column of an IConvertible type (numbers, text, dates) converts the token itself;
                ' Object, Guid, TimeSpan, DateTimeOffset and Byte() columns get the token's value.
                Return If(TypeOf value Is JToken AndAlso Not GetType(IConvertible).IsAssignableFrom(tipo), CType(value, JToken).ToObject(tipo), value)
            End If
        End Function

        Protected Class JsonConverterDataTable
            Inherits JsonConverter

            Public Overrides Function CanConvert(objectType As Type) As Boolean
                Return objectType Is GetType(DataTable)
            End Function

            ''' <summary>
            ''' Writes the header object first so ReadJson can rebuild the columns with their types
            ''' before any row is read; each row becomes an object keyed by column name.
            ''' </summary>
            Public Overrides Sub WriteJson(writer As JsonWriter, value As Object, serializer As JsonSerializer)
                Dim table As DataTable = CType(value, DataTable)
                Dim result As New JArray()
                Dim columnTypes As New JObject()
                For Each column As DataColumn In table.Columns
                    columnTypes.Add(column.ColumnName, column.DataType.AssemblyQualifiedName)
                Next
                result.Add(columnTypes)
                For Each row As DataRow In table.Rows
                    Dim item As New JObject()
                    For Each column As DataColumn In table.Columns
                        item.Add(column.ColumnName, JToken.FromObject(SetValidaValor(row(column), column.DataType)))
                    Next
                    result.Add(item)
                Next
                result.WriteTo(writer)
            End Sub

            Public Overrides Function ReadJson(reader As JsonReader, objectType As Type, existingValue As Object, serializer As JsonSerializer) As Object
                Dim jsonArray As JArray = JArray.Load(reader)
                ' The header must be the first element; an empty array leaves header as Nothing
                ' and the next line throws.
                Dim header As JObject = CType(jsonArray.First, JObject)
                ' The table name is the text after the first dot in the header's JSON path; when
                ' the path has no dot, IndexOf gives -1 and the whole path is used.
                Dim resultTable As New DataTable(header.Path.Substring(header.Path.IndexOf(".") + 1))
                For Each prop As JProperty In header.Properties()
                    resultTable.Columns.Add(prop.Name, ResolverTipoColuna(CStr(prop.Value)))
                Next
                ' Every element after the header must be an object, or the For Each cast throws.
                For Each item As JObject In jsonArray.Skip(1)
                    Dim row As DataRow = resultTable.NewRow()
                    For Each column As DataColumn In resultTable.Columns
                        ' Columns absent from a row object get the value GetValidaValor gives for
                        ' Nothing.
                        row(column) = GetValidaValor(item(column.ColumnName), column.DataType)
                    Next
                    resultTable.Rows.Add(row)
                Next
                Return resultTable
            End Function
        End Class

        Protected Class JsonConverterDataSet
            Inherits JsonConverter

            Public Overrides Function CanConvert(objectType As Type) As Boolean
                Return objectType Is GetType(DataSet)
            End Function

            Public Overrides Sub WriteJson(writer As JsonWriter, value As Object, serializer As JsonSerializer)
                Dim source As DataSet = CType(value, DataSet)
                Dim result As New JArray()
                For Each table As DataTable In source.Tables
                    Dim tableArray As New JArray()
                    Dim columnTypes As New JObject()
                    For Each column As DataColumn In table.Columns
                        columnTypes.Add(column.ColumnName, column.DataType.AssemblyQualifiedName)
                    Next
                    tableArray.Add(columnTypes)
                    For Each row As DataRow In table.Rows
                        Dim item As New JObject()
                        For Each column As DataColumn In table.Columns
                            item.Add(column.ColumnName, JToken.FromObject(SetValidaValor(row(column), column.DataType)))
                        Next
                        tableArray.Add(item)
                    Next
                    Dim tableObject As New JObject()
                    ' Wrapping each table array in a one-property object keeps the table name,
                    ' which ReadJson reads back from the property name.
                    tableObject.Add(table.TableName, JToken.FromObject(tableArray))
                    result.Add(tableObject)
                Next
                result.WriteTo(writer)
            End Sub

            Public Overrides Function ReadJson(reader As JsonReader, objectType As Type, existingValue As Object, serializer As JsonSerializer) As Object
                Dim jsonArray As JArray = JArray.Load(reader)
                Dim resultSet As New DataSet()
                For Each tableObject As JObject In jsonArray
                    ' The single property's name is the table name, read back exactly as
                    ' written.
                    Dim resultTable As New DataTable(CType(tableObject.First, JProperty).Name)
                    ' tableObject.First is the property and its First is the table array; only the
                    ' first property of each object is read.
                    Dim rows As JArray = JArray.FromObject(tableObject.First.First)
                    Dim header As JObject = CType(rows.First, JObject)
                    For Each prop As JProperty In header.Properties()
                        resultTable.Columns.Add(prop.Name, ResolverTipoColuna(CStr(prop.Value)))
                    Next
                    For Each item As JObject In rows.Skip(1)
                        Dim row As DataRow = resultTable.NewRow()
                        For Each column As DataColumn In resultTable.Columns
                            row(column) = GetValidaValor(item(column.ColumnName), column.DataType)
                        Next
                        resultTable.Rows.Add(row)
                    Next
                    ' Tables are added in array order, so the result keeps the order in which
                    ' WriteJson wrote them.
                    resultSet.Tables.Add(resultTable)
                Next
                Return resultSet
            End Function
        End Class
    End Class
End Namespace
