' Resolves implementations for the injector by scanning the executing assembly once for concrete
' types. Generic type definitions are excluded, and the result is cached in a shared array.
' `CreateObjectInstance` instantiates the first cached type assignable to the requested type, and
' `ImplementedInterface` reports whether any such type exists. Both methods load the cache first,
' so either may be called first.
Imports UAU.VendasProxy.CalculoParcela
Public Class VendasProxyFactory
    Implements Talledex.UAU.Injector.Contracts.IFactoryImplementation
    Shared FactoryTypes() As System.Type

    Private Sub LoadTypesCurrentAssembly()
        ' Filled only on first use; the shared array serves every factory instance afterwards.
        If FactoryTypes Is Nothing Then
            FactoryTypes = New System.Reflection.Assembly() {
            System.Reflection.Assembly.GetExecutingAssembly()
            }.Where(Function(assembly) Not assembly.IsDynamic).
                SelectMany(Function(assembly) assembly.GetTypes(), Function(assembly, tipos) New With {.assembly = assembly, .tipos = tipos}).
                Where(Function(c) Not c.tipos.IsAbstract).
                Where(Function(c) Not c.tipos.IsGenericTypeDefinition).
                Select(Function(c) c.tipos).ToArray()
        End If
    End Sub

    Function CreateObjectInstance(Of T As Class)(ParamArray parameters As Object()) As T Implements Talledex.UAU.Injector.Contracts.IFactoryImplementation.CreateObjectInstance
        LoadTypesCurrentAssembly()
        ' When several types match, the first one in `GetTypes` order wins. A concrete `T` from
        ' this assembly matches itself.
        Dim type As System.Type = FactoryTypes.Where(Function(x) GetType(T).IsAssignableFrom(x)).FirstOrDefault
        If type IsNot Nothing Then
            ' With arguments, `Activator` picks the constructor that fits them. An empty argument
            ' array uses the parameterless constructor, and no match returns Nothing.
            If parameters Is Nothing Then
                Return System.Activator.CreateInstance(type)
            Else
                Return System.Activator.CreateInstance(type, parameters)
            End If
        Else
            Return Nothing
        End If
    End Function
    Public Function ImplementedInterface(Of I)() As Boolean Implements Talledex.UAU.Injector.Contracts.IFactoryImplementation.ImplementedInterface
        LoadTypesCurrentAssembly()
        Dim types = FactoryTypes.Where(Function(x) GetType(I).IsAssignableFrom(x)).ToList()
        Return types.Count > 0
    End Function

End Class
