Imports System.Reflection

Public Class CompFactory
    Implements Injector.Contracts.IFactoryImplementation

    ''' <summary>
    ''' Shared cache, filled on the first call from any instance and reused afterwards.
    ''' </summary>
    Private Shared FactoryTypes As Type()

    Private Sub LoadTypesCurrentAssembly()
        ' Interfaces and abstract classes are excluded, so every cached type can be instantiated.
        If FactoryTypes Is Nothing Then

            ' seleciona todos os tipos do Assembly em execução, se não for dinâmico
            FactoryTypes = New Assembly() {Assembly.GetExecutingAssembly()}.Where(Function(assembly) Not assembly.IsDynamic).
                    SelectMany(Function(assembly) assembly.GetTypes(), Function(assembly, tipos) New With {Key .assembly = assembly, Key .tipos = tipos}).
                    Where(Function(a) Not a.tipos.IsAbstract).    ' somente tipos não abstratos
                    Where(Function(a) Not a.tipos.IsGenericTypeDefinition).    ' não pode ser tipo genérico 
                    Select(Function(a) a.tipos).ToArray()
        End If
    End Sub

    Public Function CreateObjectInstance(Of T As Class)(ByVal ParamArray parameters() As Object) As T Implements Injector.Contracts.IFactoryImplementation.CreateObjectInstance
        ' If several types match T, the first in GetTypes order is used.
        LoadTypesCurrentAssembly()

        ' verifica a implementação da interface
        Dim instanceFactory As Object = FactoryTypes.Where(Function(x) GetType(T).IsAssignableFrom(x)).FirstOrDefault()

        ' se achou uma implementação
        If instanceFactory IsNot Nothing Then
            ' retorna uma instância desta implementação da interface.
            If parameters Is Nothing Then
                ' Reached only when Nothing is passed explicitly. A call with no arguments yields
                ' an empty array and takes the other branch.
                Return CType(System.Activator.CreateInstance(instanceFactory), T)
            Else
                Return CType(System.Activator.CreateInstance(instanceFactory, parameters), T)
            End If
        Else
            ' Callers must handle Nothing when no type matches.
            Return Nothing
        End If
    End Function

    Public Function ImplementedInterface(Of I)() As Boolean Implements Injector.Contracts.IFactoryImplementation.ImplementedInterface
        LoadTypesCurrentAssembly()
        ' verifica a implementação da interface
        Dim instanceFactory As List(Of Type) = FactoryTypes.Where(Function(x) GetType(I).IsAssignableFrom(x)).ToList()
        Return (instanceFactory.Count > 0)
    End Function

End Class
