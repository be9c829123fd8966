' Records municipal tax declarations and the fiscal notes linked to each one. A declaration is
' saved inside a transaction taken from the thread's transaction manager, and its number is then
' used as the key for the link rows. Link rows move through the states in SituacaoNotaFiscal. They
' are inserted, or updated when one already exists, during sending. On removal, a note that was
' already sent is only marked as deleted, and any other note's row is physically deleted. The
' query methods load only the columns that the update and delete paths read back.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio


''' <summary>
''' ComClass exposes the class to COM clients, which create it through the parameterless constructor
''' below.
''' </summary>
<ComClass()>
Public Class GerDeclaracoesMunicipais
    Implements IDisposable

#Region "Declaração de variáveis"

    ''' <summary>
    ''' The transaction manager of the calling thread, captured once at construction. Only
    ''' GravarDeclaracoesMunicipais begins, commits or rolls back on it.
    ''' </summary>
    Private AbrirTransacao As TransactionMgr

#End Region

#Region "Construtor"
    Public Sub New()

        AbrirTransacao = TransactionMgr.ThreadTransactionMgr()

    End Sub

#End Region

    ''' <summary>
    ''' Values follow declaration order from zero: RioDeJaneiro 0, SaoPaulo 1, Salinopolis 2.
    ''' </summary>
    Public Enum MunicipioDeclaracao As Integer
        RioDeJaneiro
        SaoPaulo
        Salinopolis
    End Enum

    ''' <summary>
    ''' Values are NaoEnviado 0, Enviado 1 and Excluido 2, so the literal 1 stored for new link rows
    ''' means Enviado.
    ''' </summary>
    Public Enum SituacaoNotaFiscal As Integer
        NaoEnviado
        Enviado
        Excluido
    End Enum

    ''' <summary>
    ''' The result is read from the info object after the insert, so any number the insert writes
    ''' back into it is what the caller receives.
    ''' </summary>
    Public Function GravarDeclaracoesMunicipais(ByRef oDeclaracoesMunicipaisInfo As DeclaracoesMunicipaisInfo) As Integer

        Try
            AbrirTransacao.BeginTransaction()
            InserirDeclaracoesMunicipais(oDeclaracoesMunicipaisInfo)
            AbrirTransacao.CommitTransaction()

            Return oDeclaracoesMunicipaisInfo.Num_dm
        Catch ex As Exception
            ' Rolls back before rethrowing so a failed insert leaves nothing committed. The bare
            ' Throw keeps the original stack trace.
            AbrirTransacao.RollbackTransaction()
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs without its own transaction. It relies on GravarDeclaracoesMunicipais having opened
    ''' one.
    ''' </summary>
    Private Function InserirDeclaracoesMunicipais(ByVal oDeclaracoesMunicipaisInfo As DeclaracoesMunicipaisInfo) As Integer

        Try

            Dim DeclaracoesMunicipa As DeclaracoesMunicipais
            DeclaracoesMunicipa = New DeclaracoesMunicipais
            DeclaracoesMunicipa.Insert(oDeclaracoesMunicipaisInfo)
            Return oDeclaracoesMunicipaisInfo.Num_dm

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Inserts one link row per row of notas, each tying a note to declaration numDeclaracao with
    ''' situation 1 (Enviado). An empty notas inserts nothing.
    ''' </summary>
    Public Sub GravarNotasFiscaisDeclaracoesMunicipais(ByVal numDeclaracao As Integer, ByVal notas As NotasFiscaisEnt, ByVal usuario As String)

        ' A single info object is reused for every row. Each field is overwritten on each pass, so
        ' no value carries over from the previous note.
        Dim oDeclaracoesMunicipaisNotasFiscaisInfo As New DeclaracoesMunicipaisNotasFiscaisInfo

        Try

            notas.DefaultView.MoveFirst()
            Do While Not notas.DefaultView.EOF

                Dim declaracoesMunicipSerNotas As New DeclaracoesMunicipaisNotasFiscais()

                oDeclaracoesMunicipaisNotasFiscaisInfo.NumDm_dmnf = numDeclaracao
                oDeclaracoesMunicipaisNotasFiscaisInfo.TipoNF_dmnf = notas.GetColumn("TipoNFEnviada")
                oDeclaracoesMunicipaisNotasFiscaisInfo.EmpresaNF_dmnf = notas.Empresa_nfe
                oDeclaracoesMunicipaisNotasFiscaisInfo.NumNF_dmnf = notas.Num_nfe
                ' 1 is SituacaoNotaFiscal.Enviado.
                oDeclaracoesMunicipaisNotasFiscaisInfo.SituacaoNF_dmnf = 1
                ' Stamps the registration time with the current moment.
                oDeclaracoesMunicipaisNotasFiscaisInfo.DataCad_dmnf = Date.Parse(Now)
                oDeclaracoesMunicipaisNotasFiscaisInfo.UsrCad_dmnf = usuario
                declaracoesMunicipSerNotas.Insert(oDeclaracoesMunicipaisNotasFiscaisInfo)

                ' Advancing here is what lets the EOF test end the loop. Without it, the first
                ' note would be inserted forever.
                notas.MoveNext()

            Loop



        Catch ex As Exception
            Throw

        End Try


    End Sub

    ''' <summary>
    ''' Persists the changed declaration fields through the entity's Alter, with no transaction of
    ''' its own.
    ''' </summary>
    Public Sub AlterarDeclaracoesMunicipais(ByVal oDeclaracoesMunicipaisInfo As DeclaracoesMunicipaisInfo)
        Try

            Dim DeclaracoesMunicipa As DeclaracoesMunicipais
            DeclaracoesMunicipa = New DeclaracoesMunicipais
            DeclaracoesMunicipa.Alter(oDeclaracoesMunicipaisInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Upserts the link for each note. It looks up the existing row by declaration, company and
    ''' note number, inserts when none is found and alters it otherwise. situacaoNF defaults to 1
    ''' (Enviado).
    ''' </summary>
    Public Sub AlterarDeclaracoesMunicipaisNotasFiscais(ByVal numDeclaracao As Integer, ByVal notas As NotasFiscaisEnt, ByVal usuario As String, Optional ByVal situacaoNF As Byte = 1)

        Dim oDeclaracoesMunicipaisNotasFiscaisInfo As New DeclaracoesMunicipaisNotasFiscaisInfo

        Try
            Dim declaracoesMunicipSerNotas As DeclaracoesMunicipaisNotasFiscais
            notas.DefaultView.MoveFirst()
            Do While Not notas.DefaultView.EOF

                Dim declaracoesMunicipNotas As New DeclaracoesMunicipaisNotasFiscais()

                ' Runs a fresh query per note, so an earlier pass in this loop never affects a
                ' later lookup.
                declaracoesMunicipSerNotas = ConsultarNotasFisaisDeclaracoesMunicipais(numDeclaracao, notas.Empresa_nfe, notas.Num_nfe)

                oDeclaracoesMunicipaisNotasFiscaisInfo.NumDm_dmnf = numDeclaracao
                oDeclaracoesMunicipaisNotasFiscaisInfo.TipoNF_dmnf = notas.GetColumn("TipoNFEnviada")
                oDeclaracoesMunicipaisNotasFiscaisInfo.EmpresaNF_dmnf = notas.Empresa_nfe
                oDeclaracoesMunicipaisNotasFiscaisInfo.NumNF_dmnf = notas.Num_nfe
                oDeclaracoesMunicipaisNotasFiscaisInfo.SituacaoNF_dmnf = situacaoNF
                oDeclaracoesMunicipaisNotasFiscaisInfo.DataCad_dmnf = Date.Parse(Now)
                oDeclaracoesMunicipaisNotasFiscaisInfo.UsrCad_dmnf = usuario
                ' An EOF view means no link row exists yet for this note in this declaration.
                If declaracoesMunicipSerNotas.DefaultView.EOF Then
                    declaracoesMunicipNotas.Insert(oDeclaracoesMunicipaisNotasFiscaisInfo)
                Else
                    ' Copies the key of the found row so that Alter updates that row instead of
                    ' another.
                    oDeclaracoesMunicipaisNotasFiscaisInfo.Num_dmnf = declaracoesMunicipSerNotas.Num_dmnf
                    declaracoesMunicipNotas.Alter(oDeclaracoesMunicipaisNotasFiscaisInfo)
                End If

                notas.MoveNext()

            Loop



        Catch ex As Exception
            Throw

        End Try


    End Sub


    ''' <summary>
    ''' Soft delete: every field of the existing link is copied unchanged except the situation,
    ''' which becomes Excluido (2), and the time and user, which are refreshed.
    ''' </summary>
    Public Sub AlterarSituacaoNotaFiscal(notaDeclaracao As DeclaracoesMunicipaisNotasFiscais, usuario As String)

        Dim oDeclaracoesMunicipaisNotasFiscaisInfo As New DeclaracoesMunicipaisNotasFiscaisInfo

        Try

            Dim declaracoesMunicipNotas As New DeclaracoesMunicipaisNotasFiscais()

            ' Num_dmnf identifies the row to alter. It is loaded by
            ' ConsultarNotasFisaisDeclaracoesMunicipais, which is why that query includes the
            ' column.
            oDeclaracoesMunicipaisNotasFiscaisInfo.Num_dmnf = notaDeclaracao.Num_dmnf
            oDeclaracoesMunicipaisNotasFiscaisInfo.NumDm_dmnf = notaDeclaracao.NumDm_dmnf
            oDeclaracoesMunicipaisNotasFiscaisInfo.TipoNF_dmnf = notaDeclaracao.TipoNF_dmnf
            oDeclaracoesMunicipaisNotasFiscaisInfo.EmpresaNF_dmnf = notaDeclaracao.EmpresaNF_dmnf
            oDeclaracoesMunicipaisNotasFiscaisInfo.NumNF_dmnf = notaDeclaracao.NumNF_dmnf
            oDeclaracoesMunicipaisNotasFiscaisInfo.SituacaoNF_dmnf = SituacaoNotaFiscal.Excluido
            oDeclaracoesMunicipaisNotasFiscaisInfo.DataCad_dmnf = Date.Parse(Now)
            oDeclaracoesMunicipaisNotasFiscaisInfo.UsrCad_dmnf = usuario
            declaracoesMunicipNotas.Alter(oDeclaracoesMunicipaisNotasFiscaisInfo)

        Catch ex As Exception
            Throw

        End Try


    End Sub


    ''' <summary>
    ''' Removes a note from the declaration found by company, reference month/year and type. A note
    ''' already sent (situation 1) is only marked Excluido. A note in any other state has its link
    ''' row deleted outright.
    ''' </summary>
    Public Sub ExcluirNotasFiscaisDeclaracoesMunicipais(ByVal numeroNF As String, ByVal Empresa As String, ByVal mesAnoReferencia As String, ByVal tipoDeclaracao As Integer, ByVal usuario As String)

        Try

            Dim retorno As New List(Of String)
            Dim resultExec As New ResultadoExecucao
            resultExec.Continua = True
            resultExec.Sucesso = False

            Dim declaracoesMunicip As DeclaracoesMunicipais
            Dim declaracoesMunicipNotas As DeclaracoesMunicipaisNotasFiscais
            ' Empresa is a String here but the query expects an Integer, so it is converted
            ' implicitly and must hold a numeric value.
            declaracoesMunicip = ConsultarDeclaracoesMunicipais(Empresa, mesAnoReferencia, tipoDeclaracao)

            ' The declaration number from the first loaded row becomes the key for finding the
            ' link row of this note.
            declaracoesMunicipNotas = ConsultarNotasFisaisDeclaracoesMunicipais(declaracoesMunicip.Num_dm, Empresa, numeroNF)

            ' Compares the situation of the first loaded link row. For example, 1 takes the
            ' soft-delete branch, while 0 or 2 delete the row.
            If declaracoesMunicipNotas.SituacaoNF_dmnf = SituacaoNotaFiscal.Enviado Then

                AlterarSituacaoNotaFiscal(declaracoesMunicipNotas, usuario)

            Else

                ExcluirNotaFiscal(declaracoesMunicipNotas)

            End If

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Builds a delete filtered by note number, company and declaration number, all with equality.
    ''' The three conditions are combined with AND so only this note's link to this declaration is
    ''' removed.
    ''' </summary>
    Private Sub ExcluirNotaFiscal(notaDeclaracao As DeclaracoesMunicipaisNotasFiscais)

        Try
            Dim notaDeclaraco As New DeclaracoesMunicipaisNotasFiscais

            notaDeclaraco.Where.NumNF_dmnf.Operator = WhereParameter.Operand.Equal
            notaDeclaraco.Where.NumNF_dmnf.Value = notaDeclaracao.NumNF_dmnf
            notaDeclaraco.Where.EmpresaNF_dmnf.Operator = WhereParameter.Operand.Equal
            notaDeclaraco.Where.EmpresaNF_dmnf.Value = notaDeclaracao.EmpresaNF_dmnf
            notaDeclaraco.Where.NumDm_dmnf.Operator = WhereParameter.Operand.Equal
            notaDeclaraco.Where.NumDm_dmnf.Value = notaDeclaracao.NumDm_dmnf

            ' The AND argument is what keeps the delete narrow. With OR, every row matching any
            ' single condition would be deleted.
            notaDeclaraco.Query.DeleteFromQuery("AND")


        Catch ex As Exception
            Throw

        End Try


    End Sub

    ''' <summary>
    ''' Loads declarations matching company, type, and a generation date equal to mesAnoReferencia.
    ''' Only Empresa_dm, DataGeracao_dm and Num_dm are selected, so other fields of the result are
    ''' not filled.
    ''' </summary>
    Public Function ConsultarDeclaracoesMunicipais(ByVal Empresa As Integer, ByVal mesAnoReferencia As String, ByVal tipoDeclaracao As Integer) As DeclaracoesMunicipais

        Try
            Dim declaracoesMunicip As New DeclaracoesMunicipais

            declaracoesMunicip.Query.AddResultColumn(DeclaracoesMunicipais.ColumnNames.Empresa_dm)
            declaracoesMunicip.Query.AddResultColumn(DeclaracoesMunicipais.ColumnNames.DataGeracao_dm)
            declaracoesMunicip.Query.AddResultColumn(DeclaracoesMunicipais.ColumnNames.Num_dm)

            declaracoesMunicip.Where.Empresa_dm.Operator = WhereParameter.Operand.Equal
            declaracoesMunicip.Where.Empresa_dm.Value = Empresa
            declaracoesMunicip.Where.DataGeracao_dm.Operator = WhereParameter.Operand.Equal
            declaracoesMunicip.Where.DataGeracao_dm.Value = mesAnoReferencia
            declaracoesMunicip.Where.Tipo_dm.Operator = WhereParameter.Operand.Equal
            declaracoesMunicip.Where.Tipo_dm.Value = tipoDeclaracao

            declaracoesMunicip.Query.Load("AND")

            Return declaracoesMunicip

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Loads the link rows for one note in one declaration. The six result columns are exactly
    ''' those read by AlterarSituacaoNotaFiscal, ExcluirNotaFiscal and the upsert. Dropping one
    ''' would leave that field unloaded for those callers.
    ''' </summary>
    Public Function ConsultarNotasFisaisDeclaracoesMunicipais(ByVal numDeclaracao As String, ByVal Empresa As Integer, ByVal numeroNF As String) As DeclaracoesMunicipaisNotasFiscais

        Try
            Dim declaracoesMunicipaisNotasFiscais As New DeclaracoesMunicipaisNotasFiscais

            declaracoesMunicipaisNotasFiscais.Query.AddResultColumn(DeclaracoesMunicipaisNotasFiscais.ColumnNames.EmpresaNF_dmnf)
            declaracoesMunicipaisNotasFiscais.Query.AddResultColumn(DeclaracoesMunicipaisNotasFiscais.ColumnNames.SituacaoNF_dmnf)
            declaracoesMunicipaisNotasFiscais.Query.AddResultColumn(DeclaracoesMunicipaisNotasFiscais.ColumnNames.TipoNF_dmnf)
            declaracoesMunicipaisNotasFiscais.Query.AddResultColumn(DeclaracoesMunicipaisNotasFiscais.ColumnNames.NumNF_dmnf)
            declaracoesMunicipaisNotasFiscais.Query.AddResultColumn(DeclaracoesMunicipaisNotasFiscais.ColumnNames.NumDm_dmnf)
            declaracoesMunicipaisNotasFiscais.Query.AddResultColumn(DeclaracoesMunicipaisNotasFiscais.ColumnNames.Num_dmnf)

            declaracoesMunicipaisNotasFiscais.Where.EmpresaNF_dmnf.Operator = WhereParameter.Operand.Equal
            declaracoesMunicipaisNotasFiscais.Where.EmpresaNF_dmnf.Value = Empresa
            declaracoesMunicipaisNotasFiscais.Where.NumNF_dmnf.Operator = WhereParameter.Operand.Equal
            declaracoesMunicipaisNotasFiscais.Where.NumNF_dmnf.Value = numeroNF
            declaracoesMunicipaisNotasFiscais.Where.NumDm_dmnf.Operator = WhereParameter.Operand.Equal
            declaracoesMunicipaisNotasFiscais.Where.NumDm_dmnf.Value = numDeclaracao


            declaracoesMunicipaisNotasFiscais.Query.Load("AND")

            Return declaracoesMunicipaisNotasFiscais

        Catch ex As Exception
            Throw

        End Try

    End Function

#Region "IDisposable Support"
    ''' <summary>
    ''' Set after the first Dispose so that repeated calls do nothing more.
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The disposing branch is empty, so disposal only records the flag. The transaction
        ' manager captured in the constructor is not touched here.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Esta sub é adicionada por Visual Basic para implementar de forma correta Dispose.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(ByVal disposing As Boolean) acima.
        Dispose(True)
        ' Tells the garbage collector that no finalizer needs to run for this instance.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
