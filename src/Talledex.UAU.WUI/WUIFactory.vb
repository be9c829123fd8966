' Creates objects by reflection. The executing assembly's concrete types, excluding generic type
' definitions, are scanned once into a shared array. Each public method then searches that array
' for types assignable to the requested class or interface.
Imports Microsoft.VisualBasic.CompilerServices

Public Class WUIFactory

    ''' <summary>
    ''' Shared by all instances and Nothing until the first call to LoadTypesCurrentAssembly fills
    ''' it.
    ''' </summary>
    Private Shared FactoryTypes As Type()

    Private Sub LoadTypesCurrentAssembly()
        If FactoryTypes Is Nothing Then
            FactoryTypes = (From assembly In {Reflection.Assembly.GetExecutingAssembly()}
                            Where Not assembly.IsDynamic
                            From tipos In assembly.GetTypes()
                            Where Not tipos.IsAbstract
                            Where Not tipos.IsGenericTypeDefinition
                            Select tipos).ToArray()
        End If
    End Sub

    Public Function CreateObjectInstance(Of T As Class)(ByVal ParamArray parameters As Object()) As T

        LoadTypesCurrentAssembly()

        ' Takes the first match in GetTypes order, which can be T itself when T is concrete. When
        ' several types qualify, nothing here decides which one wins.
        Dim implementation As Object = FactoryTypes.Where(Function(x) GetType(T).IsAssignableFrom(x)).FirstOrDefault()

        If (implementation IsNot Nothing) Then

            ' A ParamArray called with no arguments receives an empty array, not Nothing, so this
            ' branch runs only when Nothing is passed explicitly. An empty array also selects the
            ' parameterless constructor.
            If (parameters Is Nothing) Then
                Return DirectCast(Activator.CreateInstance(implementation), T)
            Else
                Return DirectCast(Activator.CreateInstance(implementation, parameters), T)
            End If
        Else
            ' When no type matches, the method returns Nothing instead of throwing.
            Return Nothing
        End If
    End Function


    Public Function ImplementedInterface(Of I)() As Boolean

        LoadTypesCurrentAssembly()

        Dim subTypes As List(Of Type) = FactoryTypes.Where(Function(x) GetType(I).IsAssignableFrom(x)).ToList()

        Return subTypes.Count > 0

    End Function

End Class
