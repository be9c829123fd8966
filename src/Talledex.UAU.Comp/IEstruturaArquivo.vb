''' <summary>
''' File layout that gives a file name, a delimiter and a text line for each record.
''' </summary>
Public Interface IEstruturaArquivo

    ReadOnly Property getNomeArquivo() As String

    Function getLinha(ByRef registros As IRegistroBase) As String


    ReadOnly Property Delimitador() As String


End Interface
