' Extends NotaFiscalEnderecoInfo with two String properties and a Byte property, and with helpers
' that clear or test the base type's non-public fields by column name through reflection. The
' AutoDual class interface makes the whole surface callable from COM.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio

<Classinterface(ClassInterfaceType.AutoDual)> _
Public Class NotaFiscalEnderecoInfoExt
    Inherits NotaFiscalEnderecoInfo

    Private UFFornecedorValue As String
    Private CodIBGEValue As String
    ''' <summary>
    ''' As a Byte, this value starts at 0 and cannot be Nothing; it is declared here rather than in
    ''' the base, so the column helpers never reach it.
    ''' </summary>
    Private AmbienteEmissaoNFSeValue As Byte

    Public Sub New()

    End Sub

    Public Property UFFornecedor() As String
        Get
            Return UFFornecedorValue
        End Get
        Set(ByVal Value As String)
            UFFornecedorValue = Value
        End Set
    End Property

    Public Property CodIBGE() As String
        Get
            Return CodIBGEValue
        End Get
        Set(ByVal Value As String)
            CodIBGEValue = Value
        End Set
    End Property

    Public Property AmbienteEmissaoNFSe() As Byte
        Get
            Return AmbienteEmissaoNFSeValue
        End Get
        Set(ByVal Value As Byte)
            AmbienteEmissaoNFSeValue = Value
        End Set
    End Property


    ''' <summary>
    ''' Only a field typed Int64 takes the first branch; a Byte or Integer field in the base goes to
    ''' the Else branch, where reflection stores the type's default of 0.
    ''' </summary>
    Public Sub SetColumnNullBase(ByVal columnName As String)
        Dim fi = (Me.GetType().BaseType.GetField("_" & columnName, System.Reflection.BindingFlags.Instance _
                                                                            Or System.Reflection.BindingFlags.NonPublic))

        If fi.FieldType.Name = "Int64" Then

            fi.SetValue(Me, CLng(Nothing))
        Else
            fi.SetValue(Me, Nothing)
        End If
    End Sub

    Public Function IsColumnNullBase(ByVal columnName As String) As Boolean
        If IsNothing(Me.GetType().BaseType.GetField("_" & columnName, System.Reflection.BindingFlags.Instance _
                                                                        Or System.Reflection.BindingFlags.NonPublic).GetValue(Me)) Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
