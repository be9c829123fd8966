' Finds concrete types in the executing assembly and either instantiates or checks for the first
' one assignable to a requested type. Both public methods share one type array, which is built on
' first use and reused afterwards.
Imports System.Reflection

Public Class FiscalFactory

    Private Shared FactoryTypes() As Type

    Private Sub LoadTypesCurrentAssembly()

        If FactoryTypes Is Nothing Then

            ' Interfaces count as abstract, so only concrete, non-open-generic classes and
            ' structures are kept. The single-element source means the IsDynamic filter checks
            ' only the executing assembly.
            FactoryTypes = (From assembly In {Assembly.GetExecutingAssembly()}
                            Where Not assembly.IsDynamic
                            From tipos In assembly.GetTypes()
                            Where Not tipos.IsAbstract AndAlso Not tipos.IsGenericTypeDefinition
                            Select tipos).ToArray

        End If

    End Sub

    Public Function CreateObjectInstance(Of T As Class)(ParamArray parameters() As Object) As T


        Call LoadTypesCurrentAssembly()

        Dim instanceType = (From x In FactoryTypes
                            Where GetType(T).IsAssignableFrom(x)).FirstOrDefault

        If instanceType IsNot Nothing Then

            If parameters Is Nothing Then

                Return Activator.CreateInstance(instanceType)

            Else

                Return Activator.CreateInstance(instanceType, parameters)

            End If

        Else

            CreateObjectInstance = Nothing

        End If


    End Function

    Public Function ImplementedInterface(Of I)() As Boolean

        Call LoadTypesCurrentAssembly()

        Dim lstTypesImpInterface = (From x In FactoryTypes
                                    Where GetType(I).IsAssignableFrom(x)).ToList

        Return lstTypesImpInterface.Count > 0

    End Function

End Class
