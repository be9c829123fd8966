' Adds and subtracts numbers given as strings by way of Decimal, and writes a non-negative integer
' in a base whose digits are letters.
Namespace Utilitarios.Operacoes
<Global.Microsoft.VisualBasic.ComClass()>
Public Class NumerosGrandesVB6
    ''' <summary>
    ''' The String-to-Decimal conversions follow the current culture. Text that is not a number, or
    ''' a result beyond Decimal's range, raises an error that is rethrown.
    ''' </summary>
    Public Function SomarNumerosGrandes(ByVal numero1 As String, ByVal numero2 As String) As String
        Try
            Dim vlNum1 As Decimal = numero1
            Dim vlNum2 As Decimal = numero2
            Return (vlNum1 + vlNum2).ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function DiferencaNumerosGrandes(ByVal minuendo As String, ByVal subtraendo As String) As String
        Try
            Dim vlNum1 As Decimal = minuendo
            Dim vlNum2 As Decimal = subtraendo
            Return (vlNum1 - vlNum2).ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Digits are letters with A as zero, so nbase must be from 2 to 26 and num must not be
    ''' negative. For example, 27 in base 26 gives 27 mod 26 = 1 ("B") and then 1 ("B"), so "BB".
    ''' </summary>
    Public Function ConvertToBase(ByVal num As Integer, ByVal nbase As Integer) As String
        Try
            Dim base As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"

            Dim r As String = ""
            Dim newlen As Integer

            Do While num >= nbase
                newlen = num Mod nbase
                r = base(newlen) & r
                num = num \ nbase
            Loop
            r = base(num) & r
            Return r
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
End Namespace
