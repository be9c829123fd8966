' Sets up the Web API host. Register hooks assembly resolution for an embedded dependency and maps
' attribute routes with the apiVersion constraint. It then configures versioning and Swagger
' documentation through RegisterApiInternal, adds the authentication handler and global filters,
' and finally wraps the existing dependency resolver in ServicesHandler. ServicesHandler keeps a
' shared map from type to instances, filled lazily on the first lookup; it answers from that map
' first and falls back to the resolver it wrapped, and request scopes just forward to it. Two
' Swagger filters shape the generated documents: one removes every action not carrying a filter
' named Integracao, the other adds authorization headers to each operation.
Imports System.Web.Http
Imports System.Web.Http.Description
Imports Microsoft.Web.Http
Imports Microsoft.Web.Http.Description
Imports Microsoft.Web.Http.Versioning
Imports Swashbuckle.Application
Imports Swashbuckle.Swagger
Imports System.Web.Http.Filters
Imports System.Collections.ObjectModel
Imports System.Web.Http.Dependencies
Imports System.Runtime.Caching
Imports System.Collections.Generic
Imports System.Linq
Imports Talledex.UAU
''' <summary>
''' Resolver that Register installs around Web API's own. Both its map and the wrapped resolver are
''' Shared, so every instance sees the same services, and the last instance constructed decides the
''' fallback.
''' </summary>
Public Class ServicesHandler
    Implements IDependencyResolver

    'adiciona mais de uma interface no common...
    Private Shared Container As Dictionary(Of Type, List(Of Object))
    Private Shared OrigemDependencyResolver As IDependencyResolver
    ''' <summary>
    ''' Pré-Resolve os services
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddServico()
        ' This runs only when Container is Nothing. If the factory yields Nothing, Add still
        ' creates the empty map, so later lookups of this interface go to the wrapped resolver and
        ' the call is not retried until Dispose clears the map.
        Add(Of Reports.Services.Contracts.IServiceReportsApi)(Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of Reports.Services.Contracts.IServiceReportsApi))
    End Sub
    ''' <summary>
    ''' Registra na colleção um objeto
    ''' </summary>
    ''' <typeparam name="TInteface">Interface que quando chamado deverá ser retornado esse objeto</typeparam>
    ''' <param name="concrete">objeto concreto</param>
    ''' <remarks></remarks>
    Private Sub Add(Of TInteface)(concrete As Object)
        If Container Is Nothing Then
            Container = New Dictionary(Of Type, List(Of Object))
        End If

        ' Nothing is never stored, so every list in the map has at least one item and GetService's
        ' index 0 is always valid.
        If concrete Is Nothing Then Exit Sub

        ' A second registration for the same interface is appended: GetService keeps returning the
        ' first instance, while GetServices returns all of them.
        If Container.ContainsKey(GetType(TInteface)) Then
            Container(GetType(TInteface)).Add(concrete)
        Else
            Dim lista As New List(Of Object)
            lista.Add(concrete)
            Container.Add(GetType(TInteface), lista)
        End If

    End Sub

    Public Sub New(origem As IDependencyResolver)
        ' Overwrites the Shared fallback. Register passes in the resolver the configuration held
        ' before, so types not in the map still reach it.
        OrigemDependencyResolver = origem
    End Sub
    ''' <summary>
    ''' Descarta todos oa objetos da colleção.
    ''' </summary>
    ''' <remarks></remarks>
    Sub Dispose() Implements IDependencyResolver.Dispose

        ' Interlocked.Exchange takes the map and sets the field to Nothing in one step. Two
        ' concurrent Dispose calls therefore cannot both dispose the same instances, and a lookup
        ' after Dispose rebuilds the map through AddServico.
        Dim atual As Dictionary(Of Type, List(Of Object)) = System.Threading.Interlocked.Exchange(Container, Nothing)
        If atual Is Nothing Then Exit Sub

        Dim qtd As Integer = atual.Keys.Count - 1
        For I As Integer = 0 To qtd
            DisposeItens(atual(atual.Keys(I)))
        Next
    End Sub
    ''' <summary>
    ''' Empties the list front to back. Each item is removed before its Dispose runs and exceptions
    ''' are swallowed, so an instance whose Dispose throws is dropped rather than retried forever,
    ''' and the remaining items are still disposed.
    ''' </summary>
    Private Sub DisposeItens(ByRef itens As List(Of Object))
        While itens IsNot Nothing AndAlso itens.Count > 0
            Try
                Dim Item As Object = itens(0)
                itens.RemoveAt(0)
                If GetType(IDisposable).IsAssignableFrom(Item.GetType()) Then
                    CType(Item, IDisposable).Dispose()

                    GC.SuppressFinalize(Item)
                End If
            Catch
            End Try
        End While

    End Sub
    ''' <summary>
    ''' Retorna o service solicitado.
    ''' </summary>
    ''' <param name="serviceType">Recebe o Type do serviço que deve ser retornado.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetService(serviceType As Type) As Object Implements IDependencyScope.GetService
        ' Fills the map lazily on the first lookup. Registered types answer with their first
        ' instance; all other types go to the wrapped resolver, which is how controllers and Web
        ' API's own services still resolve.
        If Container Is Nothing Then AddServico()

        If Container.ContainsKey(serviceType) Then
            Return Container(serviceType)(0)
        Else
            Return OrigemDependencyResolver.GetService(serviceType)
        End If
    End Function
    ''' <summary>
    ''' Retorna um enumerável dos services solicitado.
    ''' </summary>
    ''' <param name="serviceType">Recebe o Type do serviço que deve ser retornado.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetServices(serviceType As Type) As IEnumerable(Of Object) Implements IDependencyScope.GetServices
        If Container Is Nothing Then AddServico()

        If Container.ContainsKey(serviceType) Then
            ' Returns the stored list itself, so the caller holds the same collection that Dispose
            ' later empties.
            Return Container(serviceType)
        Else
            Return OrigemDependencyResolver.GetServices(serviceType)
        End If
    End Function
    ''' <summary>
    ''' Sobrecarga de implementação.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BeginScope() As IDependencyScope Implements IDependencyResolver.BeginScope
        ' Every request scope shares the root's instances, so nothing is created per request.
        Return New EscopoRequisicao(Me)
    End Function
    Private Class EscopoRequisicao
        Implements IDependencyScope

        Private ReadOnly Raiz As ServicesHandler

        Public Sub New(origem As ServicesHandler)
            Raiz = origem
        End Sub

        Public Function GetService(serviceType As Type) As Object Implements IDependencyScope.GetService
            Return Raiz.GetService(serviceType)
        End Function

        Public Function GetServices(serviceType As Type) As IEnumerable(Of Object) Implements IDependencyScope.GetServices
            Return Raiz.GetServices(serviceType)
        End Function

        'Os services compartilhados são descartados apenas pelo resolver raiz.
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
    ''' <summary>
    ''' Goes through the global configuration, so after Register the lookup reaches ServicesHandler
    ''' and, for unregistered types, the wrapped resolver.
    ''' </summary>
    Public Shared Function ControllerGetService(Of TInterface)() As Object
        Return GlobalConfiguration.Configuration.DependencyResolver.GetService(GetType(TInterface))
    End Function

End Class
Public Module WebApiConfig
    ''' <summary>
    ''' Handles AssemblyResolve for System.Runtime.CompilerServices.Unsafe. Only the simple name is
    ''' compared, in lower case, so any version or casing of that name loads the copy embedded as a
    ''' manifest resource. Any other name, or a missing resource, returns Nothing, and the runtime
    ''' treats the assembly as unresolved.
    ''' </summary>
    Private Function ResolveEmbeddedDll(ByVal sender As Object, ByVal args As System.ResolveEventArgs) As System.Reflection.Assembly
        Dim embeddedDllName As String = "UAUApi.System.Runtime.CompilerServices.Unsafe.dll"
        Dim name = New System.Reflection.AssemblyName(args.Name)
        If name.Name.ToLower().Contains("system.runtime.compilerservices.unsafe") Then
            Using o = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(embeddedDllName)
                If o IsNot Nothing Then
                    ' VB array bounds are inclusive, so Length - 1 gives exactly Length bytes; for
                    ' example, 1000 bytes gives buffer(0 To 999).
                    Dim buffer(o.Length - 1) As Byte
                    o.Read(buffer, 0, buffer.Length)
                    Return System.Reflection.Assembly.Load(buffer)
                End If
            End Using
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Configuração da Web API: rotas por atributo com a restrição apiVersion, versões e documentação,
    ''' handlers, filtros globais e o resolvedor de serviços.
    ''' </summary>
    Public Sub Register(config As HttpConfiguration)
        ' Hooked before any other setup runs, so assembly loads triggered by the steps below can
        ' already use it.
        AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf ResolveEmbeddedDll

        Dim constraintResolver As New Routing.DefaultInlineConstraintResolver()
        ' The constraint must be in the map before MapHttpAttributeRoutes parses the route
        ' templates; otherwise an apiVersion segment in a route attribute could not be resolved.
        constraintResolver.ConstraintMap.Add("apiVersion", GetType(Microsoft.Web.Http.Routing.ApiVersionRouteConstraint))
        config.MapHttpAttributeRoutes(constraintResolver)

        RegisterApiInternal(config)

        config.MessageHandlers.Add(New AutenticadorHandler())
        config.Filters.Add(New GlobalFilter())
        config.Filters.Add(New SqlInjectionValidationFilter())
        config.Filters.Add(New Validation())
        ' Set last, wrapping whatever resolver the configuration holds at this point.
        config.DependencyResolver = New ServicesHandler(config.DependencyResolver)
    End Sub

    Public Sub RegisterApiInternal(config As HttpConfiguration)
        config.SuppressDefaultHostAuthentication()
        config.Services.Replace(GetType(IDocumentationProvider), New ContextVersionedXmlDocumentationProvider(UAUApi.Properties.Settings.Default.projeto))

        config.AddApiVersioning(Sub(o)
                                    o.ReportApiVersions = True
                                    o.DefaultApiVersion = New ApiVersion(1, 0)
                                    ' Requests that name no version are routed as 1.0, and
                                    ' responses report the supported versions.
                                    o.AssumeDefaultVersionWhenUnspecified = True
                                End Sub)

        Dim apiExplorer = config.AddVersionedApiExplorer(Sub(o)
                                                             ' The group name produced from this format is the
                                                             ' value the Swagger predicate below compares against
                                                             ' each document's version key.
                                                             o.GroupNameFormat = "VV"
                                                         End Sub)

        config.EnableSwagger(
            Function(c)
                ' An action goes into a version's document only when its explorer group name
                ' equals that document's version key.
                c.MultipleApiVersions(Function(apiDescription, version) apiDescription.GetGroupName() = version,
                Sub(info)

                    ' Adds one version entry per explorer group, keyed by the group name so that
                    ' it matches the predicate above. Deprecated groups get an extra sentence in
                    ' their description.
                    For Each groupe In apiExplorer.ApiDescriptions
                        Dim description = "Esta é a lista dos métodos homologados para integração do UAU"
                        If groupe.IsDeprecated Then
                            description = description & " Esta versão será descontinuada."
                        End If
                        info.Version(groupe.Name, $"Talledex UAUWeb API v{groupe.ApiVersion.ToString}").Description(description)
                    Next
                End Sub)
                ' Necessário pois existem rotas múltiplas no singleton
                c.IncludeXmlComments($"{ AppDomain.CurrentDomain.BaseDirectory }\bin\UAUAPI.xml")
                c.IncludeXmlComments($"{ AppDomain.CurrentDomain.BaseDirectory }\bin\UAUApi.Client.xml")
                c.IncludeXmlComments($"{ AppDomain.CurrentDomain.BaseDirectory }\bin\UAUApi.Models.xml")
                c.OperationFilter(Of AddRequiredHeaderParameter)
                ' Full type names keep schema ids distinct when two models share a class name in
                ' different namespaces.
                c.UseFullTypeNameInSchemaIds()
                c.DocumentFilter(Of MostrarSomenteIntegracao)
                c.PrettyPrint()
            End Function).EnableSwaggerUi(Sub(c)
                                              c.DocumentTitle("Documentação da UAUWeb API de Integração")
                                              c.EnableDiscoveryUrlSelector()
                                              c.DisableValidator()
                                          End Sub)


    End Sub
    ''' <summary>
    ''' Removes from the document the path of every action that has no filter whose type name is
    ''' exactly Integracao, while actions with such a filter stay. Removal is by path, so all
    ''' operations under that path leave together.
    ''' </summary>
    Private Class MostrarSomenteIntegracao
        Implements IDocumentFilter

        Private Sub Apply(swaggerDoc As SwaggerDocument, schemaRegistry As SchemaRegistry, apiExplorer As IApiExplorer) Implements IDocumentFilter.Apply
            Dim res As ApiDescription
            Dim filterApis As Collection(Of IFilter) = Nothing
            Dim aMostrar As New Dictionary(Of String, PathItem)(swaggerDoc.paths)

            Dim mostrarItem As Boolean = True
            For Each res In apiExplorer.ApiDescriptions
                filterApis = res.ActionDescriptor.GetFilters()
                ' mostrarItem being True means the action is removed. It becomes False only when a
                ' filter named Integracao is found, so an action with no filters at all is
                ' removed.
                If filterApis.Count > 0 Then
                    For Each filtro In filterApis
                        If filtro.GetType().Name = "Integracao" Then
                            mostrarItem = False
                            Exit For
                        Else
                            mostrarItem = True
                        End If
                    Next

                Else
                    mostrarItem = True
                End If

                If mostrarItem = True Then
                    swaggerDoc.paths.Remove("/" & res.RelativePath)
                Else
                    Continue For
                End If


            Next
        End Sub
    End Class
    ''' <summary>
    ''' Adds two header parameters to every operation: Authorization, which is required unless the
    ''' action carries AllowAnonymous, and X-INTEGRATION-Authorization, which is always required.
    ''' </summary>
    Private Class AddRequiredHeaderParameter
        Implements IOperationFilter

        Public Sub Apply(operation As Operation, schemaRegistry As SchemaRegistry, apiDescription As ApiDescription) Implements IOperationFilter.Apply
            If operation IsNot Nothing Then
                If operation.parameters Is Nothing Then
                    'parameters Is Nothing then initialize list
                    operation.parameters = New List(Of Parameter)
                End If
                Dim param As New Parameter()
                With param
                    .description = "Token Authentication"
                    .[in] = "header"
                    .name = "Authorization"
                    .required = True
                    .type = "string"

                    If apiDescription.ActionDescriptor.GetCustomAttributes(Of AllowAnonymousAttribute)().Any Then
                        .required = False
                    End If
                End With

                operation.parameters.Add(param)

                param = New Parameter()
                With param
                    .description = "Token De Integração"
                    .[in] = "header"
                    .name = "X-INTEGRATION-Authorization"
                    .required = True
                    .type = "string"
                End With
                operation.parameters.Add(param)
            End If
        End Sub
    End Class
End Module
