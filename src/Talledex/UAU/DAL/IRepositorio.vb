Namespace UAU.DAL
    ''' <summary>
    ''' Base of the repositories that give a table's rows as an entity, a reader, a list or one Info;
    ''' each repository declares its own operations.
    ''' </summary>
    Public MustInherit Class IRepositorio
    End Class
End Namespace
