''' <summary>
''' Base of the XxxInfoBuilder classes: each one turns the current row of a data reader into its
''' typed Info, and CarregarInfo lets a caller holding only an InfoBuilder do the same.
''' </summary>
Public MustInherit Class InfoBuilder

    ''' <summary>
    ''' Builds the Info of the reader's current row.
    ''' </summary>
    Public MustOverride Function CarregarInfo(dr As IDataReader) As Info

    ''' <summary>
    ''' The step shared by every builder, run once the typed columns are filled: an object read
    ''' from a row exists in the database.
    ''' </summary>
    Protected Sub ConstruirObjeto(objInfo As Info, dr As IDataReader)
        objInfo.Exists = True
    End Sub

    ''' <summary>
    ''' The column's value, or valorPadrao where the column is null.
    ''' </summary>
    Protected Function NVL(Of T)(valor As Object, valorPadrao As T) As T
        If valor Is Nothing OrElse IsDBNull(valor) Then Return valorPadrao
        Return CType(Convert.ChangeType(valor, GetType(T)), T)
    End Function

    ''' <summary>
    ''' A date column that may be null: a null gives the empty date.
    ''' </summary>
    Protected Function NVLDateNullable(valor As Object) As DateTime
        Return NVL(Of DateTime)(valor, Nothing)
    End Function

    ''' <summary>
    ''' An integer column that may be null: a null gives 0.
    ''' </summary>
    Protected Function NVLNullable(valor As Object) As Integer
        Return NVL(Of Integer)(valor, 0)
    End Function

End Class
