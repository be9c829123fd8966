' Persists per-user desktop screen layouts keyed by control, parent form, form and user, and
' exposes them to COM through the nested _GerLayoutTelaDesktop interface. GravarLayoutTelaDesktop
' is the write entry point: it checks the four key fields, loads any stored row through
' ConsultarLayoutTelaDesktopPorChave, then inserts or updates. Insert, alter and delete each open
' their own repository LayoutTelaDesktop in a Using block, so calls share no state. Failures are
' rethrown as a new Exception whose message appends the method name and stack trace, with the
' original kept as InnerException.
Imports Talledex.UAU.Repositorio

''' <summary>
''' With ClassInterfaceType.None, COM clients get no generated class interface, so only members of
''' _GerLayoutTelaDesktop are callable; the private insert and alter are reached only through
''' GravarLayoutTelaDesktop.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)>
Public Class GerLayoutTelaDesktop
    Implements _GerLayoutTelaDesktop

    ''' <summary>
    ''' Inserts without checking for an existing row; GravarLayoutTelaDesktop calls it only after
    ''' the key lookup returned RowCount 0.
    ''' </summary>
    Private Sub InserirLayoutTelaDesktop(ByVal infoLayoutTelaDesktop As LayoutTelaDesktopInfo)
        Try
            Using LayoutTelaDesktop As New LayoutTelaDesktop
                LayoutTelaDesktop.Insert(infoLayoutTelaDesktop)
            End Using
        Catch ex As Exception
            Throw New Exception(ex.Message & " - InserirLayoutTelaDesktop - " & ex.StackTrace, ex)
        End Try
    End Sub

    Private Sub AlterarLayoutTelaDesktop(ByVal infoLayoutTelaDesktop As LayoutTelaDesktopInfo)
        Try

            Using LayoutTelaDesktop As New LayoutTelaDesktop
                LayoutTelaDesktop.Alter(infoLayoutTelaDesktop)
            End Using

        Catch ex As Exception
            Throw New Exception(ex.Message & " - AlterarLayoutTelaDesktop - " & ex.StackTrace, ex)
        End Try
    End Sub

    ''' <summary>
    ''' When a key field is missing, the object comes back unloaded instead of raising an error; it
    ''' is not disposed here, so the caller owns it.
    ''' </summary>
    Public Function ConsultarLayoutTelaDesktopPorChave(ByVal infoLayoutTelaDesktop As LayoutTelaDesktopInfo) As LayoutTelaDesktop Implements _GerLayoutTelaDesktop.ConsultarLayoutTelaDesktopPorChave
        Dim LayoutTelaDesktop As New LayoutTelaDesktop
        Try
            If ValidarPreenchimentoInfo(infoLayoutTelaDesktop) Then
                LayoutTelaDesktop.LoadByPrimaryKey(infoLayoutTelaDesktop.Controle_ltd, infoLayoutTelaDesktop.FormularioPai_ltd, infoLayoutTelaDesktop.Formulario_ltd, infoLayoutTelaDesktop.Usuario_ltd)
            End If
            Return LayoutTelaDesktop
        Catch ex As Exception
            Throw New Exception(ex.Message & " - ConsultarLayoutTelaDesktopPorChave - " & ex.StackTrace, ex)
        End Try
    End Function

    ''' <summary>
    ''' Unlike the read and write paths, delete skips ValidarPreenchimentoInfo and hands the info to
    ''' the repository whatever its key fields hold.
    ''' </summary>
    Public Sub ExcluirLayoutTelaDesktop(ByVal infoLayoutTelaDesktop As LayoutTelaDesktopInfo) Implements _GerLayoutTelaDesktop.ExcluirLayoutTelaDesktop
        Try
            Using LayoutTelaDesktop As New LayoutTelaDesktop
                LayoutTelaDesktop.Delete(infoLayoutTelaDesktop)
            End Using
        Catch ex As Exception
            Throw New Exception(ex.Message & " - ExcluirLayoutTelaDesktop - " & ex.StackTrace, ex)
        End Try
    End Sub

    Public Sub GravarLayoutTelaDesktop(ByVal infoLayoutTelaDesktop As LayoutTelaDesktopInfo) Implements _GerLayoutTelaDesktop.GravarLayoutTelaDesktop
        ' A missing key field makes this return silently with nothing written and no exception;
        ' the same check runs again inside ConsultarLayoutTelaDesktopPorChave.
        If ValidarPreenchimentoInfo(infoLayoutTelaDesktop) Then
            Try

                Dim LayoutTelaDesktop As LayoutTelaDesktop = ConsultarLayoutTelaDesktopPorChave(infoLayoutTelaDesktop)

                If LayoutTelaDesktop.RowCount = 0 Then
                    InserirLayoutTelaDesktop(infoLayoutTelaDesktop)
                Else
                    ' Only height and width are compared: stored 300 by 400 against incoming 300
                    ' by 450 triggers an update, identical sizes write nothing, and a change in
                    ' any other field is not saved.
                    If Not LayoutTelaDesktop.Altura_ltd = infoLayoutTelaDesktop.Altura_ltd Or
                            Not LayoutTelaDesktop.Largura_ltd = infoLayoutTelaDesktop.Largura_ltd Then
                        AlterarLayoutTelaDesktop(infoLayoutTelaDesktop)
                    End If
                End If

            Catch ex As Exception
                Throw New Exception(ex.Message & " - GravarLayoutTelaDesktop - " & ex.StackTrace, ex)
            End Try
        End If
    End Sub

    Private Function ValidarPreenchimentoInfo(ByVal InfoLayoutTela As LayoutTelaDesktopInfo) As Boolean
        Try
            ' Comparing with = Nothing tests each field against its type's default value, and Or
            ' evaluates all four; a Nothing info raises a NullReferenceException that the Catch
            ' wraps.
            If InfoLayoutTela.Controle_ltd = Nothing Or
               InfoLayoutTela.Formulario_ltd = Nothing Or
               InfoLayoutTela.FormularioPai_ltd = Nothing Or
               InfoLayoutTela.Usuario_ltd = Nothing Then
                Return False
            End If

            Return True

        Catch ex As Exception
            Throw New Exception(ex.Message & " - ValidarPreenchimentoInfo - " & ex.StackTrace, ex)
        End Try

    End Function

    <System.Runtime.InteropServices.ComVisible(True)>
    Public Interface _GerLayoutTelaDesktop
        ''' <summary>
        ''' These DispIds fix the dispatch numbers late-bound COM callers use, so renumbering
        ''' changes which member those callers reach.
        ''' </summary>
        <System.Runtime.InteropServices.DispId(1)>
        Function ConsultarLayoutTelaDesktopPorChave(ByVal infoLayoutTelaDesktop As LayoutTelaDesktopInfo) As LayoutTelaDesktop
        <System.Runtime.InteropServices.DispId(2)>
        Sub ExcluirLayoutTelaDesktop(ByVal infoLayoutTelaDesktop As LayoutTelaDesktopInfo)
        <System.Runtime.InteropServices.DispId(3)>
        Sub GravarLayoutTelaDesktop(ByVal infoLayoutTelaDesktop As LayoutTelaDesktopInfo)
    End Interface

End Class
