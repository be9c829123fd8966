' Runs and caches the query behind each Tag and reads column values from its current row. Results
' are stored under the tag's MetodoConsulta name, so the first call runs the query and later calls
' reuse the cached result. A child tag (one with TagPai) reads CampoProcura from its parent's
' current row and injects that value into its own parameters at IndexValor before running its
' query. Callers move through rows with ProximoRegistro and call RecarregarDados to re-run child
' queries against the parent's new row.
Namespace Utilitarios.Dicionario.Item
Public Class RecordManager
    ''' <summary>
    ''' Raw recordsets returned by the public RetornaRecordSet, kept apart from DicionarioConsultas.
    ''' Both dictionaries are keyed by method name alone, so tags naming the same query method share
    ''' one entry.
    ''' </summary>
    Private Property DicionarioRS As Dictionary(Of String, UAUADODB.Recordset)
    Private Property DicionarioConsultas As Dictionary(Of String, Record)
    ''' <summary>
    ''' A Nothing recordset or one at EOF counts as having no current row. In that case GetValue
    ''' returns Nothing, Quantidade returns 0, and ProximoRegistro and PrimeiroRegistro return False
    ''' without moving.
    ''' </summary>
    Private Structure Record
        Private _RsConsulta As UAUADODB.Recordset
        Public Property Mover As Boolean
        ''' <summary>
        ''' Reports RecordCount only while a current row exists, so a recordset already advanced
        ''' past its last row reports 0.
        ''' </summary>
        Public ReadOnly Property Quantidade As Integer
            Get
                If SePossuiRegistro() Then
                    Return _RsConsulta.RecordCount
                Else
                    Return 0
                End If
            End Get
        End Property

        Public Sub New(rsConsulta As UAUADODB.Recordset)
            MyClass.New()
            Me._RsConsulta = rsConsulta

        End Sub
        Public Function SePossuiRegistro() As Boolean
            Return Not IsNothing(_RsConsulta) AndAlso Not _RsConsulta.EOF
        End Function
        ''' <summary>
        ''' Returns True whenever a move was made, even if that move reaches EOF, so callers must
        ''' check SePossuiRegistro afterwards.
        ''' </summary>
        Public Function ProximoRegistro() As Boolean
            If SePossuiRegistro() Then
                Me._RsConsulta.MoveNext()
                Return True
            Else
                Return False
            End If
        End Function
        Public Function PrimeiroRegistro() As Boolean
            If SePossuiRegistro() Then
                Me._RsConsulta.MoveFirst()
                Return True
            Else
                Return False
            End If
        End Function
        Public Function GetValue(campo As String) As Object
            Dim retorno As Object = Nothing
            If SePossuiRegistro() Then
                retorno = Me._RsConsulta.Fields(campo).Value
            End If
            Return retorno
        End Function
        Public Function ConsultaExecutada() As String
            Dim retorno As String = ""
            If Not IsNothing(_RsConsulta) Then
                retorno = _RsConsulta.Source
            End If
            Return retorno

        End Function

    End Structure

    Public Sub New()
        DicionarioRS = New Dictionary(Of String, UAUADODB.Recordset)
        DicionarioConsultas = New Dictionary(Of String, Record)

    End Sub

    ''' <summary>
    ''' Retorna o RecordSet da consulta caso esteja definida
    ''' </summary>
    ''' <param name="tag">Item tag</param>
    ''' <returns>RecordSet com a consulta da Tag</returns>
    Public Function RetornaRecordSet(tag As Tag) As UAUADODB.Recordset
        Try
            If Not tag.MetodoConsulta Is Nothing Then
                If Not DicionarioRS.ContainsKey(tag.MetodoConsulta) Then
                    Dim RsRetorno As New UAUADODB.Recordset
                    RsRetorno = tag.InstanciaConsulta.GetType.GetMethod(tag.MetodoConsulta).Invoke(tag.InstanciaConsulta, tag.PametrosConsulta)
                    DicionarioRS.Item(tag.MetodoConsulta) = RsRetorno
                    Return RsRetorno
                Else
                    Return DicionarioRS.Item(tag.MetodoConsulta)
                End If
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the query with the tag's stored PametrosConsulta only on the first request and then
    ''' returns the cached Record. A tag without MetodoConsulta yields a default Record whose
    ''' recordset is Nothing, so callers get False, 0, Nothing or "" rather than an error.
    ''' </summary>
    Private Function CarregaRecordSet(tag As Tag) As Record
        Try
            If Not tag.MetodoConsulta Is Nothing Then
                If Not DicionarioConsultas.ContainsKey(tag.MetodoConsulta) Then
                    DicionarioConsultas.Add(tag.MetodoConsulta, RetornaRecordSet(tag, tag.PametrosConsulta))
                End If
                Return DicionarioConsultas.Item(tag.MetodoConsulta)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Throw

        End Try
    End Function
    ''' <summary>
    ''' Loads the parent first, running its query if needed, and reads CampoProcura from the
    ''' parent's current row. It re-runs the child query when there is no entry yet or when reload
    ''' is True.
    ''' </summary>
    Private Function CarregaRecordSet(tag As Tag, tagPai As Tag, reload As Boolean) As Record
        Try
            If Not tag.MetodoConsulta Is Nothing Then
                If Not DicionarioConsultas.ContainsKey(tag.MetodoConsulta) OrElse reload Then
                    Dim valorPai As Object = CarregaRecordSet(tagPai).GetValue(tag.CampoProcura)
                    ' This is the tag's own array, so the injected parent value stays in
                    ' PametrosConsulta after the call.
                    Dim parametros As Object() = tag.PametrosConsulta
                    If IsNothing(parametros) Then
                        ReDim parametros(0)
                    End If
                    ' Example: the parent row has CampoProcura = 42, IndexValor is 1 and the
                    ' parameters are {"A", Nothing}, so the query runs with {"A", 42}.
                    parametros(tag.IndexValor) = valorPai
                    If Not DicionarioConsultas.ContainsKey(tag.MetodoConsulta) Then
                        DicionarioConsultas.Add(tag.MetodoConsulta, RetornaRecordSet(tag, parametros))
                    Else
                        DicionarioConsultas.Item(tag.MetodoConsulta) = RetornaRecordSet(tag, parametros)
                    End If
                End If
                Return DicionarioConsultas.Item(tag.MetodoConsulta)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Throw

        End Try
    End Function
    Private Function RetornaRecordSet(tag As Tag, parametros As Object()) As Record
        Try


            Dim RsRetorno As New UAUADODB.Recordset
            RsRetorno = tag.InstanciaConsulta.GetType.GetMethod(tag.MetodoConsulta).Invoke(tag.InstanciaConsulta, parametros)
            ' Wraps the invoked method's result. Invoke's return value is converted to Recordset,
            ' so the method must return one.
            Dim registro As Record = New Record(RsRetorno) With {.Mover = False}
            Return registro
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Uses the single-tag loader, so a child tag should already be cached through PossuiRegistro
    ''' or RecarregarDados. Otherwise its query runs with PametrosConsulta as stored, without the
    ''' parent value.
    ''' </summary>
    Public Function GetValueItem(tag As Tag, item As ItemTag) As Object
        Try
            Dim registro As Record = CarregaRecordSet(tag)
            If registro.SePossuiRegistro Then
                Return registro.GetValue(item.Coluna)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Throw

        End Try
    End Function
    ''' <summary>
    ''' Forces the child query to run again against the parent's current row. It does nothing for
    ''' tags without TagPai.
    ''' </summary>
    Public Sub RecarregarDados(tag As Tag, ByRef tagManager As TagManager)
        Try
            If Not IsNothing(tag.TagPai) Then
                Dim TagPai As Tag
                TagPai = tagManager.BuscaTag(tag.TagPai, tag.OrigemTagPai)
                CarregaRecordSet(tag, TagPai, True)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' For a child tag this runs its query on the first call only. Later calls reuse that result
    ''' even if the parent has moved on.
    ''' </summary>
    Public Function PossuiRegistro(tag As Tag, ByRef tagManager As TagManager) As Boolean
        Try
            If IsNothing(tag.TagPai) Then
                Return CarregaRecordSet(tag).SePossuiRegistro
            Else
                Dim TagPai As Tag
                TagPai = tagManager.BuscaTag(tag.TagPai, tag.OrigemTagPai)
                Return CarregaRecordSet(tag, TagPai, False).SePossuiRegistro
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function QuantidadeRegistros(tag As Tag) As Integer
        Try


            Return CarregaRecordSet(tag).Quantidade
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function ProximoRegistro(tag As Tag) As Boolean
        Try


            ' The returned Record is a copy, but it holds the cached recordset, so the cursor move
            ' persists for later reads.
            Return CarregaRecordSet(tag).ProximoRegistro
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public ReadOnly Property ConsultaExecutada(tag As Tag) As String
        Get
            Return CarregaRecordSet(tag).ConsultaExecutada
        End Get
    End Property

End Class
End Namespace
