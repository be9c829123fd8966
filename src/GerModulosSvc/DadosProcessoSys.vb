''' <summary>
''' Classe destinada para identificar um processo iniciado no computador
''' </summary>
''' <remarks></remarks>
Public Class DadosProcessoSys

    Dim _Nome As String
    Dim _Id As String
    Dim _ProcessoFechado As Boolean
    Dim _ProcessoValido As Boolean
    Dim _PathProcesso As String

    Public Sub New(pId As String, pathOrigem As String, FecharProcesso As Boolean)
        Try
            ' All fields are reset first. An empty pId then leaves ProcessoValido False, empty
            ' name and path, and Id Nothing.
            _ProcessoFechado = False
            _Nome = String.Empty
            _PathProcesso = String.Empty
            _ProcessoValido = False
            If String.IsNullOrEmpty(pId) Then
                Exit Sub
            End If
            _Id = pId
            Try
                ' A non-numeric pId makes CInt throw. The inner Catch keeps the object marked
                ' invalid.
                _Nome = GetFileName(CInt(pId))
                If Not String.IsNullOrEmpty(Nome) Then
                    _ProcessoValido = True
                End If
            Catch
                _ProcessoValido = False
            End Try
            If FecharProcesso Then
                Try
                    ' The flag is set before the call, so it stays True only when FecharProcesso
                    ' does not throw.
                    _ProcessoFechado = FecharProcesso
                    GerModulos.FecharProcesso(CInt(pId))
                Catch
                    _ProcessoFechado = False
                End Try
            End If
            ' The path is built even when Nome is empty.
            _PathProcesso = SubPath(pathOrigem, Nome)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public ReadOnly Property Nome As String
        Get
            Return _Nome
        End Get
    End Property

    Public ReadOnly Property Id As String
        Get
            Return _Id
        End Get
    End Property

    Public ReadOnly Property ProcessoFechado As Boolean
        Get
            Return _ProcessoFechado
        End Get
    End Property

    Public ReadOnly Property ProcessoValido As Boolean
        Get
            Return _ProcessoValido
        End Get
    End Property

    Public ReadOnly Property PathProcesso As String
        Get
            Return _PathProcesso
        End Get
    End Property

    ''' <summary>
    ''' Starts the executable minimized with focus only if the path is set and the file exists.
    ''' Errors are logged, not thrown.
    ''' </summary>
    Public Sub IniciarProcesso()
        Try
            If String.IsNullOrEmpty(PathProcesso) Then
                Exit Sub
            End If
            Dim arquivo As IO.FileInfo = New IO.FileInfo(PathProcesso)
            If Not (arquivo.Exists) Then
                Exit Sub
            End If

            Shell(PathProcesso, AppWinStyle.MinimizedFocus)
        Catch ex As Exception
            ValidarErrosLog(ex, "IniciarProcesso")
        End Try
    End Sub

End Class
