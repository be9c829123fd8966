' Reads dashboard lists and data from the server's Dashboard endpoints. Each method targets one
' endpoint through Me.Resource. Endpoints that take a dashboard number or a query get a request
' model attached with AddJsonBody before the call is executed on the inherited req. On status 200
' the reply is converted: tables become a DataSet through JsonConvertCustom, and
' CarregarDadosDashboard's payload becomes a byte array. Any other status is raised as the
' exception WebApiException.CriarException builds from the response. JsonConvertCustom and the
' Dashboard request models are reached through the UAUApi.Models import.
Imports System
Imports RestSharp
Imports UAUApi.Models

Namespace wsDashboards

    Public Class wsDashboard
        Inherits UAUApiServRequest

        Sub New(URIApiServer As String, token As String)

            MyBase.New(URIApiServer, token)

        End Sub

        ''' <summary>
        ''' Dashboards
        ''' Consulta todos os Dashboards
        ''' </summary>
        Public Function ConsultarTodosDashboards() As DataSet

            Dim Response As RestResponse = Nothing

            Try

                ' No body is sent, so the reply depends only on this path and the token given to
                ' the constructor.
                Me.Resource = "Dashboard\ConsultarTodosDashboards"

                Response = req.Execute(Me)

                If Response.StatusCode = Net.HttpStatusCode.OK Then
                    ' The whole list arrives in one reply and becomes a single DataSet; this
                    ' client does no paging.
                    Return JsonConvertCustom.DeserializeDataSet(Response.Content)

                Else
                    Throw WebApiException.CriarException(Response)
                End If
            Catch ex As Exception
                Throw

            End Try

            Return Nothing
        End Function

        ''' <summary>
        ''' Dashboards
        ''' Consulta todos os Dashboards Modelos
        ''' </summary>
        Public Function ConsultarTodosDashboardsModelos() As DataSet

            Dim Response As RestResponse = Nothing

            Try

                Me.Resource = "Dashboard\ConsultarTodosDashboardsModelos"

                Response = req.Execute(Me)

                If Response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(Response.Content)

                Else
                    Throw WebApiException.CriarException(Response)
                End If
            Catch ex As Exception
                Throw

            End Try

            Return Nothing
        End Function

        ''' <summary>
        ''' Dashboards
        ''' Consulta dados dashboard por número do dashboard
        ''' </summary>
        Public Function ConsultarDashboardPorNumeroDoDashboard(num_dash As Integer) As DataSet

            Dim Response As RestResponse = Nothing

            Try

                Me.Resource = "Dashboard\ConsultarDashboardPorNumeroDoDashboard"

                Dim dt As New Dashboard.ConsultarDashboardPorNumeroDoDashboardRequest

                ' num_dash is copied as given, and zero or negative numbers are sent without any
                ' check.
                dt.num_dash = num_dash

                MyBase.AddJsonBody(dt)

                Response = req.Execute(Me)

                If Response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(Response.Content)

                Else
                    Throw WebApiException.CriarException(Response)
                End If
            Catch ex As Exception
                Throw

            End Try

            Return Nothing
        End Function

        ''' <summary>
        ''' Dashboards
        ''' Executa comando sql no banco de dados
        ''' </summary>
        Public Function ExecutarQueryDashboard(query As String) As DataSet

            Dim Response As RestResponse = Nothing

            Try

                Me.Resource = "Dashboard\ExecutarQueryDashboard"

                Dim dt As New Dashboard.ExecutarQueryDashboardRequest

                ' The query text goes into the JSON body exactly as passed. This client neither
                ' inspects nor alters it, and whatever the server returns for it comes back as a
                ' DataSet.
                dt.query = query

                MyBase.AddJsonBody(dt)

                Response = req.Execute(Me)

                If Response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(Response.Content)

                Else
                    Throw WebApiException.CriarException(Response)
                End If
            Catch ex As Exception
                Throw

            End Try

            Return Nothing
        End Function

        ''' <summary>
        ''' Dashboards
        ''' Carrega dados dashboard
        ''' </summary>
        Public Function CarregarDadosDashboard(numDash As Integer, numDashModelo As Integer) As Byte()

            Dim Response As RestResponse = Nothing

            Try

                Me.Resource = "Dashboard\CarregarDadosDashboard"

                Dim dt As New Dashboard.CarregarDadosDashboardRequest

                dt.num_dash = numDash
                ' Both numbers travel together in one body, under num_dash and numdash_modelo.
                dt.numdash_modelo = numDashModelo

                MyBase.AddJsonBody(dt)

                Response = req.Execute(Me)

                If Response.StatusCode = Net.HttpStatusCode.OK Then
                    ' Newtonsoft.Json reads a byte array from a base64 JSON string, so the reply
                    ' must be such a string. For example, "AQID" yields the three bytes 1, 2 and
                    ' 3.
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Byte())(Response.Content)

                Else
                    Throw WebApiException.CriarException(Response)
                End If
            Catch ex As Exception
                Throw

            End Try

            Return Nothing
        End Function

    End Class

End Namespace
