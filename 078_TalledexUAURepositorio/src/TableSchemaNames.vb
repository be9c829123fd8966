''' <summary>
''' The table each class reads and writes, as a constant for the joins that name it
''' (X.SchemaName, X.TableName); the same name the class sets as its QuerySource.
''' </summary>

Partial Public Class LogBairro
    Public Const SchemaName As String = "LogBairro"
End Class

Partial Public Class Logradouro
    Public Const SchemaName As String = "Logradouro"
End Class

Partial Public Class Cidades
    Public Const SchemaName As String = "Cidades"
End Class

Partial Public Class Bairro
    Public Const SchemaName As String = "Bairro"
End Class

Partial Public Class PesEndereco
    Public Const SchemaName As String = "PesEndereco"
End Class

Partial Public Class MascaraGeralEmpresa
    Public Const TableName As String = "MascaraGeralEmpresa"
End Class
