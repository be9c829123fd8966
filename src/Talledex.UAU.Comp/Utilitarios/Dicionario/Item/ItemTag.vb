' Holds the mapping for one property: ItemTag keeps its column, column type, visibility, choice
' source and decimal places, plus an ordered list of Formatador entries. Each Formatador calls one
' named method by reflection, with the value to format placed among fixed arguments.
Imports Talledex.UAU.Comp.Utilitarios.Dicionario
Namespace Utilitarios.Dicionario.Item


    Public Structure Formatador
        Public Property Instancia As Object
        Public Property Type As Type
        Public Property Metodo As String
        Public Property Parametros As Object()
        Public Property IndexValor As Integer
        ''' <summary>
        ''' Finds the method by name on Instancia's runtime type, or on Type when Instancia is
        ''' Nothing, in which case Invoke needs a Shared method. For example, Parametros {Nothing,
        ''' "N2"} with IndexValor 0 gives the call Metodo(valor, "N2"). With no Metodo, a new plain
        ''' Object is returned instead of valor.
        ''' </summary>
        Public Function RetornaValorFormatado(valor As Object) As Object
            Try
                Dim retorno As Object = New Object
                If Not String.IsNullOrEmpty(Metodo) Then
                    Dim tipoObjeto As Type
                    If Instancia Is Nothing Then
                        tipoObjeto = Type
                    Else
                        tipoObjeto = Instancia.GetType

                    End If

                    If IsNothing(Parametros) Then
                        ' A missing array becomes one slot, so IndexValor must then be 0.
                        ReDim Parametros(0)
                    End If
                    Parametros(IndexValor) = valor
                    retorno = tipoObjeto.GetMethod(Metodo).Invoke(Instancia, Parametros)
                End If
                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function
    End Structure
    Public Class ItemTag

        Public Property Coluna() As String
        Public Property TipoColuna() As EnumDicionario.EnTipoColuna
        Public Property SempreVisivel() As Boolean
        Public Property ClasseChoice() As Type
        Public Property TagChoice() As String
        Public Property Formatadores As New List(Of Formatador)
        Public Property CasasDecimais As Integer

    End Class
End Namespace
