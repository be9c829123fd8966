' Converts between lists of objects and ADO.NET DataSet/DataTable data by reflection, and reads
' ADODB Recordsets into typed lists. Going out, a table gets one column per public property of the
' first element's runtime type, and each row is filled by reading those properties; a property
' whose getter throws is stored as DBNull. Coming in, each DataRow or Recordset row becomes a new
' T built with its parameterless constructor, and columns are matched to properties by name,
' ignoring case. TipoDaColuna is shared by every table-building path, so nullable properties
' always map to their underlying column types.
Imports System.Linq
Imports System.Reflection
Imports UAUADODB

Public Class DataSetConverter

    ''' <summary>
    ''' Obtem um DataSet gerado a partir de uma Lista de Objetos
    ''' </summary>
    Public Function ListToDataSet(Of T)(ByVal lista As List(Of T)) As DataSet
        Try
            Return GetDataSet(lista)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function GetDataSet(Of T)(ByVal list As List(Of T)) As DataSet

        Dim ds As New DataSet
        Dim dtReturn As New DataTable("results")

        Dim dr As DataRow = Nothing
        ' The schema is read from list(0), so the list needs at least one element before any table
        ' can be built.
        Dim objPropertyList = list(0).GetType().GetProperties()

        Try


            For Each [property] As PropertyInfo In list(0).GetType().GetProperties()
                ' Each column is typed by the property getter's return type, unwrapped when nullable.
                dtReturn.Columns.Add([property].Name, TipoDaColuna([property].GetGetMethod().ReturnType))
            Next

            For Each item As T In list
                ' Values are read from each item's own runtime type. When every item has the same
                ' type, these names line up with the columns made from list(0).
                Dim values As PropertyInfo() = item.[GetType]().GetProperties()
                dr = dtReturn.NewRow()
                For Each [property] As PropertyInfo In values
                    Try
                        dr([property].Name) = [property].GetValue(item, Nothing)
                    Catch e As Exception
                        ' A getter that throws stores DBNull in that cell, and the rest of the
                        ' conversion goes on.
                        dr([property].Name) = DBNull.Value
                    End Try
                Next

                dtReturn.Rows.Add(dr)
            Next

            ds.Tables.Add(dtReturn)
            Return ds

        Catch ex As Exception
            Throw
        End Try



    End Function


    Private Function GetDataTable(Of T)(ByVal list As List(Of T)) As DataTable
        Try


            Dim dtReturn As New DataTable("results")

            Dim dr As DataRow = Nothing
            ' Unlike GetDataSet, an empty list here yields a table with no columns and no rows.
            If list.Count = 0 Then

                Return dtReturn

            End If
            Dim kvp As T = list(0)


            For Each [property] As PropertyInfo In kvp.GetType().GetProperties()

                dtReturn.Columns.Add([property].Name, TipoDaColuna([property].GetGetMethod().ReturnType))

            Next

            For Each item As T In list
                Dim values As PropertyInfo() = item.[GetType]().GetProperties()
                dr = dtReturn.NewRow()
                For Each [property] As PropertyInfo In values
                    Try
                        dr([property].Name) = [property].GetValue(item, Nothing)
                    Catch e As Exception
                        dr([property].Name) = DBNull.Value
                    End Try
                Next

                dtReturn.Rows.Add(dr)
            Next
            Return dtReturn
        Catch ex As Exception
            Throw
        End Try
    End Function


    Public Function DataTableToList(Of T)(dt As DataTable) As List(Of T)
        Try
            Dim list As New List(Of T)
            ' Rows are converted in table order, so the list keeps the row sequence.
            For Each row As DataRow In dt.Rows
                Dim item As T = GetItem(Of T)(row)
                list.Add(item)
            Next
            Return list
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function DataTableToListParallel(Of T)(dt As DataTable) As List(Of T)

        Dim list As New Concurrent.ConcurrentBag(Of T)

        ' Rows are mapped on several threads and gathered in a ConcurrentBag, so the returned list
        ' does not follow the table's row order.
        Threading.Tasks.Parallel.ForEach(dt.AsEnumerable, Sub(row)
                                                              Dim item As T = GetItem(Of T)(row)
                                                              list.Add(item)
                                                          End Sub)

        Return list.ToList()
    End Function

    Private Function GetItem(Of T)(ByVal dr As DataRow) As T
        Dim obj As Type = GetType(T)
        ' T needs a public parameterless constructor. Properties with no matching column keep
        ' their default value.
        Dim item As T = Activator.CreateInstance(Of T)()
        For Each column As DataColumn In dr.Table.Columns
            For Each pro As PropertyInfo In obj.GetProperties()
                ' Names are compared by upper-casing both sides, so column CODIGO fills property
                ' Codigo. A DBNull cell is skipped and the property keeps its default.
                ' CTypeDynamic converts the cell to the property's type at run time.
                If pro.Name.ToUpper() = column.ColumnName.ToUpper() AndAlso IsDBNull(dr(column.ColumnName)) = False Then
                    pro.SetValue(item, CTypeDynamic(dr(column.ColumnName), pro.PropertyType), Nothing)
                Else
                    Continue For
                End If
            Next
        Next
        Return item

    End Function

    Public Function RecordsetToList(Of T)(ByVal dt As Recordset) As List(Of T)
        Dim list As New List(Of T)
        ' The loop reads from the current cursor position to EOF and advances the cursor, so the
        ' Recordset is left at EOF afterwards.
        While Not dt.EOF
            Dim item As T = GetItem(Of T)(dt.Fields)
            list.Add(item)
            dt.MoveNext()
        End While
        Return list
    End Function

    Private Function GetItem(Of T)(ByVal dr As Fields) As T
        Dim obj As Type = GetType(T)
        Dim item As T = Activator.CreateInstance(Of T)()

        For Each column As Field In dr
            For Each pro As PropertyInfo In obj.GetProperties()
                If pro.Name.ToUpper() = column.Name.ToUpper() AndAlso
                    Not IsDBNull(dr(column.Name)) AndAlso Not IsDBNull(dr(column.Name).Value) Then
                    pro.SetValue(item, CTypeDynamic(dr(column.Name).Value, pro.PropertyType), Nothing)
                Else
                    Continue For
                End If
            Next
        Next

        Return item
    End Function

    ''' <summary>
    ''' Builds an empty table named after the type, with one column per public property typed as
    ''' that property (a nullable property as its underlying type).
    ''' </summary>
    Public Function CriarDataTableVazio(ByVal myType As Type) As DataTable
        ' An empty exclusion list keeps every property as a column.
        Return CriarDataTableVazio(myType, New List(Of String))
    End Function

    Public Function CriarDataTableVazio(ByVal myType As Type, ByVal autoIncrementCols As List(Of String)) As DataTable
        ' The table is named with the type's short Name, not its full name.
        Dim dataTable As New DataTable(myType.Name)
        For Each pro As System.Reflection.PropertyInfo In myType.GetProperties()
            ' Properties listed in autoIncrementCols are left out, compared ignoring case; for
            ' example, with id in the list, a property Id gets no column.
            If autoIncrementCols.Count <= 0 OrElse Not (autoIncrementCols.Any(Function(col) col.ToUpper() = pro.Name.ToUpper())) Then
                dataTable.Columns.Add(New System.Data.DataColumn(pro.Name, TipoDaColuna(pro.PropertyType)))
            End If
        Next
        Return dataTable
    End Function

    ''' <summary>
    ''' The column type for a property type: a nullable type becomes its underlying type.
    ''' </summary>
    Private Shared Function TipoDaColuna(ByVal tipo As Type) As Type
        Return If(Nullable.GetUnderlyingType(tipo), tipo)
    End Function

End Class
