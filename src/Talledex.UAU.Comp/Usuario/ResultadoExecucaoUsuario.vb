' Extends the ResultadoExecucao result type with two Boolean flags and an email string.
Namespace Usuario
''' <summary>
''' Plain storage: each property returns its backing field unchanged, so the flags read False and
''' EmailOriginal reads Nothing until set.
''' </summary>
Public Class ResultadoExecucaoUsuario
    Inherits ResultadoExecucao
    Private marcouRepresentaDepartamentoValue As Boolean
    Private marcouRepresentaGrupoValue As Boolean
    Private emailOriginalValue As String
    Public Property MarcouRepresentaDepartamento() As Boolean
        Get
            Return marcouRepresentaDepartamentoValue
        End Get
        Set(ByVal value As Boolean)
            marcouRepresentaDepartamentoValue = value
        End Set
    End Property
    Public Property MarcouRepresentaGrupo() As Boolean
        Get
            Return marcouRepresentaGrupoValue
        End Get
        Set(ByVal value As Boolean)
            marcouRepresentaGrupoValue = value
        End Set
    End Property
    Public Property EmailOriginal() As String
        Get
            Return emailOriginalValue
        End Get
        Set(ByVal value As String)
            emailOriginalValue = value
        End Set
    End Property
End Class
End Namespace
