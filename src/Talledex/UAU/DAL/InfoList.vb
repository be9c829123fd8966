Namespace UAU.DAL
    ''' <summary>
    ''' Base of the serializable lists of Info rows that the table classes declare; a list can be
    ''' disposed when its rows are no longer needed.
    ''' </summary>
    <Serializable()>
    Public MustInherit Class _InfoList
        Implements IDisposable

        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            GC.SuppressFinalize(Me)
        End Sub
    End Class
End Namespace
