' Builds SQL expression fragments that total received-installment amounts, each adding a column to
' its matching Conf column and appending an AS alias when one is given. Callers can also fetch any
' fragment by method name through reflection. The Shared query methods compose one another: the
' TestaVirada methods wrap the plain sums in a CASE on AniversarioContr_Vrec, and
' TotalDescontosRecebidas nests two discount sums. BuscarConsultaPorNome finds the named method on
' this class, on a passed object, or on a class built from an enDLLCOMPUAU member plus namespace
' and class names, then calls it with the alias as its only argument. Apart from the disposal
' flag, calls share no state.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Reflection

Namespace VendasReceitas

''' <summary>
''' No constructor is declared, so COM clients create the class through the implicit public
''' parameterless one.
''' </summary>
<ComClass()>
Public Class TotalizadoresReceitasConsolidadas
    Implements IDisposable, ITotalizadoresReceitasConsolidadas

    ''' <summary>
    ''' Metodo Usado para buscar Consultas da Classe - TotalizadoresReceitasConsolidadas  informando o Nome da Classe
    ''' </summary>
    ''' <param name="NomeMetodo"></param>
    ''' <param name="NomeAlias"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BuscarConsultaPorNome(ByVal NomeMetodo As String, ByVal NomeAlias As String) As String Implements ITotalizadoresReceitasConsolidadas.BuscarConsultaPorNome
        ' GetMethod with only a name matches public instance and Shared methods, case-sensitively.
        ' It throws AmbiguousMatchException when several public overloads share the name, so only
        ' uniquely named methods such as the query methods below can be fetched this way.
        Dim LoInfoMetodo As Reflection.MethodInfo = Me.GetType().GetMethod(NomeMetodo)

        Try
            ' Nothing is turned into an empty string because every query method here calls Trim on
            ' its alias; an empty or blank alias yields a fragment without AS.
            If IsNothing(NomeAlias) Then NomeAlias = String.Empty
            ' The query methods are Shared, so Invoke ignores the Me target. The one-element array
            ' fills the single NomeAlias parameter, which reflection requires even where it is
            ' Optional. Exceptions raised inside the invoked method arrive wrapped in
            ' TargetInvocationException.
            Return CStr(LoInfoMetodo.Invoke(Me, New Object() {NomeAlias}))

        Catch ex As Exception
            ' A bare Throw rethrows without resetting the stack trace, so this Catch, like the
            ' identical ones below, adds no handling.
            Throw

        End Try
    End Function

    Public Function BuscarConsultaPorNome(ByRef InstaciaClasse As Object, ByVal NomeMetodo As String, ByVal NomeAlias As String) As String Implements ITotalizadoresReceitasConsolidadas.BuscarConsultaPorNome
        ' The lookup uses the runtime type of the passed object, so any object exposing a public
        ' method that takes one string can be queried.
        Dim LoInfoMetodo As Reflection.MethodInfo = InstaciaClasse.GetType().GetMethod(NomeMetodo)

        Try
            If IsNothing(NomeAlias) Then NomeAlias = String.Empty
            ' The passed instance becomes the target, which matters only when the named method is
            ' an instance method.
            Return CStr(LoInfoMetodo.Invoke(InstaciaClasse, New Object() {NomeAlias}))

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Metodo Usado para buscar Consultas de outras Dll's 
    ''' </summary>
    ''' <param name="NomeMetodo"></param>
    ''' <param name="NomeAlias"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BuscarConsultaPorNome(ByVal NomeMetodo As String, ByVal NomeAlias As String, ByVal LocalClasse As enDLLCOMPUAU, ByVal NomeNameSpace As String, ByVal NomeClasse As String) As String Implements ITotalizadoresReceitasConsolidadas.BuscarConsultaPorNome
        Dim LoInstanciaClasse As Object
        Dim LoInfoMetodo As Reflection.MethodInfo
        Dim LsRetorno As String

        ' The type is looked up in this assembly and mscorlib, then in the assemblies already
        ' loaded. The class also needs a public parameterless constructor. Example: Comp,
        ' "VendasReceitas", "TotalizadoresReceitasConsolidadas" gives
        ' "Talledex.UAU.Comp.VendasReceitas.TotalizadoresReceitasConsolidadas".
        LoInstanciaClasse = Activator.CreateInstance(BuscarTipo(String.Format("Talledex.UAU.{0}.{1}.{2}", LocalClasse.ToString(), NomeNameSpace, NomeClasse)))
        LoInfoMetodo = LoInstanciaClasse.GetType().GetMethod(NomeMetodo)
        ' Empty is the result when the created class has no public method with the requested name.
        LsRetorno = String.Empty

        Try
            If IsNothing(NomeAlias) Then NomeAlias = String.Empty

            ' The method is invoked only when the lookup succeeded; otherwise the empty string is
            ' returned.
            If Not (LoInfoMetodo Is Nothing) Then
                LsRetorno = CStr(LoInfoMetodo.Invoke(LoInstanciaClasse, New Object() {NomeAlias}))
            End If


            Return LsRetorno

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' The first loaded assembly that defines the name wins. If none does, Nothing is returned, and
    ''' Activator.CreateInstance then fails with ArgumentNullException, so the target DLL must
    ''' already be loaded.
    ''' </summary>
    Private Shared Function BuscarTipo(ByVal NomeCompleto As String) As Type
        Dim LoTipo As Type = Type.GetType(NomeCompleto)
        If LoTipo Is Nothing Then
            For Each LoAssembly As Assembly In AppDomain.CurrentDomain.GetAssemblies()
                LoTipo = LoAssembly.GetType(NomeCompleto)
                If LoTipo IsNot Nothing Then Exit For
            Next
        End If
        Return LoTipo
    End Function

#Region "Consultas Select"
    ''' <summary>
    ''' LsSQLComand is declared As Object, so Clear and AppendFormat are bound at run time. Example:
    ''' alias "Juros" gives " ( VlJurosParc_Rec + VlJurosParcConf_Rec )  AS Juros ".
    ''' </summary>
    Public Shared Function TotalJurosParcRecebidas(Optional NomeAlias As String = "") As String
        Dim LsSQLComand As Object = New StringBuilder

        Try
            LsSQLComand.Clear()
            LsSQLComand.AppendFormat(" ( {0} + {1} ) ", "VlJurosParc_Rec", "VlJurosParcConf_Rec")

            ' A blank alias such as "   " trims to empty, so no AS clause is added.
            If NomeAlias.Trim <> String.Empty Then LsSQLComand.AppendFormat(" AS {0} ", NomeAlias)

            Return LsSQLComand.ToString

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' NomeAlias has no default here, so direct callers must pass a string that is not Nothing,
    ''' because Trim is called on it.
    ''' </summary>
    Public Shared Function TotalDescontosRecebidas(NomeAlias As String) As String
        Dim LsSQLComand As New StringBuilder

        Try
            LsSQLComand.Clear()
            ' The inner methods are called without an alias, so they nest as bare sums: " (  (
            ' VlDesconto_Rec + VlDescontoConf_Rec )  +  ( ValDescontoCondicional_rec +
            ' ValDescontoCondicionalConf_rec )  ) ".
            LsSQLComand.AppendFormat(" ( {0} + {1} ) ", TotalDescontoNormalRecebidas(), TotalDescontoCondicional())

            If NomeAlias.Trim <> String.Empty Then LsSQLComand.AppendFormat(" AS {0} ", NomeAlias)

            Return LsSQLComand.ToString

        Catch ex As Exception
            Throw

        End Try
    End Function

    Public Shared Function TotalJurosParcelaTestaViradaRecebidas(Optional NomeAlias As String = "") As String
        Dim LsSQLComand As Object = New StringBuilder

        Try
            LsSQLComand.Clear()

            ' When AniversarioContr_Vrec is 0 the full installment interest is returned. Otherwise
            ' the embedded interest is subtracted, because TotalPrincipalTestaViradaRecebidas adds
            ' that same amount to principal in its ELSE branch.
            LsSQLComand.AppendFormat(" (CASE {0} WHEN 0  ", "AniversarioContr_Vrec")
            LsSQLComand.AppendFormat("     THEN {0} ", TotalJurosParcRecebidas())
            LsSQLComand.AppendFormat("     ELSE {0} - {1} ", TotalJurosParcRecebidas(), TotalJurosParcelaEmbutidoRecebidas())
            ' AppendLine ends the CASE with a newline, so any AS clause starts on the next line of
            ' the SQL text.
            LsSQLComand.AppendLine("  END) ")

            If NomeAlias.Trim <> String.Empty Then LsSQLComand.AppendFormat(" AS {0} ", NomeAlias)

            Return LsSQLComand.ToString

        Catch ex As Exception
            Throw

        End Try
    End Function

    Public Shared Function TotalPrincipalRecebidas(Optional NomeAlias As String = "") As String
        Dim LsSQLComand As Object = New StringBuilder

        Try
            LsSQLComand.Clear()
            LsSQLComand.AppendFormat(" ( {0} + {1} ) ", "Valor_Rec", "ValorConf_Rec")

            If NomeAlias.Trim <> String.Empty Then LsSQLComand.AppendFormat(" AS {0} ", NomeAlias)

            Return LsSQLComand.ToString

        Catch ex As Exception
            Throw

        End Try
    End Function

    Public Shared Function TotalJurosParcelaEmbutidoRecebidas(Optional NomeAlias As String = "") As String
        Dim LsSQLComand As Object = New StringBuilder

        Try
            LsSQLComand.Clear()
            LsSQLComand.AppendFormat(" ( {0} + {1} ) ", "VlJurosParcEmb_Rec", "VlJurosParcEmbConf_Rec")

            If NomeAlias.Trim <> String.Empty Then LsSQLComand.AppendFormat(" AS {0} ", NomeAlias)

            Return LsSQLComand.ToString

        Catch ex As Exception
            Throw

        End Try
    End Function

    Public Shared Function TotalCorrecaoEmbutidoRecebidas(Optional NomeAlias As String = "") As String
        Dim LsSQLComand As Object = New StringBuilder

        Try
            LsSQLComand.Clear()
            LsSQLComand.AppendFormat(" ( {0} + {1} ) ", "VlCorrecaoEmb_Rec", "VlCorrecaoEmbConf_Rec")

            If NomeAlias.Trim <> String.Empty Then LsSQLComand.AppendFormat(" AS {0} ", NomeAlias)

            Return LsSQLComand.ToString

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Principal plus embedded interest and embedded correction, used as the ELSE branch of
    ''' TotalPrincipalTestaViradaRecebidas.
    ''' </summary>
    Public Shared Function TotalPrincipalComAniversario(Optional NomeAlias As String = "") As String
        Dim LsSQLComand As Object = New StringBuilder

        Try
            LsSQLComand.Clear()

            LsSQLComand.AppendFormat(" ( {0}  + {1} + {2} ) ", TotalPrincipalRecebidas(), _
                                                      TotalJurosParcelaEmbutidoRecebidas(), _
                                                      TotalCorrecaoEmbutidoRecebidas())
            If NomeAlias.Trim <> String.Empty Then LsSQLComand.AppendFormat(" AS {0} ", NomeAlias)

            Return LsSQLComand.ToString

        Catch ex As Exception
            Throw

        End Try
    End Function

    Public Shared Function TotalPrincipalTestaViradaRecebidas(Optional NomeAlias As String = "") As String
        Dim LsSQLComand As Object = New StringBuilder

        Try
            LsSQLComand.Clear()

            ' The embedded interest and correction moved into principal here are the same amounts
            ' subtracted in TotalJurosParcelaTestaViradaRecebidas and
            ' TotalCorrecaoTestaViradaRecebidas. Principal, interest and correction from the three
            ' CASE expressions therefore add up to the same total in either branch: P+J+C when the
            ' column is 0, and (P+JE+CE)+(J-JE)+(C-CE) otherwise.
            LsSQLComand.AppendFormat(" (Case {0} When 0  ", "AniversarioContr_Vrec")
            LsSQLComand.AppendFormat("     Then  {0} ", TotalPrincipalRecebidas())
            LsSQLComand.AppendFormat("     Else  {0} ", TotalPrincipalComAniversario())
            LsSQLComand.AppendLine("    End) ")

            If NomeAlias.Trim <> String.Empty Then LsSQLComand.AppendFormat(" AS {0} ", NomeAlias)

            Return LsSQLComand.ToString

        Catch ex As Exception
            Throw

        End Try
    End Function

    Public Shared Function TotalCorrecaoRecebidas(Optional NomeAlias As String = "") As String
        Dim LsSQLComand As Object = New StringBuilder

        Try
            LsSQLComand.Clear()
            LsSQLComand.AppendFormat(" ( {0} + {1} ) ", "VlCorrecao_Rec", "VlCorrecaoConf_Rec")

            If NomeAlias.Trim <> String.Empty Then LsSQLComand.AppendFormat(" AS {0} ", NomeAlias)

            Return LsSQLComand.ToString

        Catch ex As Exception
            Throw

        End Try
    End Function

    Public Shared Function TotalCorrecaoTestaViradaRecebidas(Optional NomeAlias As String = "") As String
        Dim LsSQLComand As Object = New StringBuilder

        Try
            LsSQLComand.Clear()

            LsSQLComand.AppendFormat(" (CASE {0} WHEN 0 ", "AniversarioContr_Vrec")
            ' Naming the function without parentheses calls it with its default empty alias,
            ' giving the plain sum. The missing trailing space is harmless because ELSE is
            ' preceded by spaces.
            LsSQLComand.AppendFormat("     THEN {0}", TotalCorrecaoRecebidas)
            ' Subtracts the embedded correction that TotalPrincipalComAniversario adds to
            ' principal.
            LsSQLComand.AppendFormat("     ELSE {0} - {1} ", TotalCorrecaoRecebidas, TotalCorrecaoEmbutidoRecebidas)
            LsSQLComand.AppendLine("  END) ")

            If NomeAlias.Trim <> String.Empty Then LsSQLComand.AppendFormat(" AS {0} ", NomeAlias)

            Return LsSQLComand.ToString

        Catch ex As Exception
            Throw

        End Try
    End Function

    Public Shared Function TotalTaxaBoletoRecebidas(Optional NomeAlias As String = "") As String
        Dim LsSQLComand As Object = New StringBuilder

        Try
            LsSQLComand.Clear()
            LsSQLComand.AppendFormat(" ( {0} + {1} ) ", "VlTaxaBol_Rec", "VlTaxaBolConf_Rec")

            If NomeAlias.Trim <> String.Empty Then LsSQLComand.AppendFormat(" AS {0} ", NomeAlias)

            Return LsSQLComand.ToString

        Catch ex As Exception
            Throw

        End Try
    End Function

    Public Shared Function TotalAcrescimoRecebidas(Optional NomeAlias As String = "") As String
        Dim LsSQLComand As Object = New StringBuilder

        Try
            LsSQLComand.Clear()
            LsSQLComand.AppendFormat(" ( {0} + {1} ) ", "VlAcres_Rec", "VlAcresConf_Rec")

            If NomeAlias.Trim <> String.Empty Then LsSQLComand.AppendFormat(" AS {0} ", NomeAlias)

            Return LsSQLComand.ToString

        Catch ex As Exception
            Throw

        End Try
    End Function

    Public Shared Function TotalDescontoCustasRecebidas(Optional NomeAlias As String = "") As String
        Dim LsSQLComand As Object = New StringBuilder

        Try
            LsSQLComand.Clear()
            LsSQLComand.AppendFormat(" ( {0} + {1} ) ", "ValDescontoCusta_rec", "ValDescontoCustaConf_rec")

            If NomeAlias.Trim <> String.Empty Then LsSQLComand.AppendFormat(" AS {0} ", NomeAlias)

            Return LsSQLComand.ToString

        Catch ex As Exception
            Throw

        End Try
    End Function

    Public Shared Function TotalJurosRecebidas(Optional NomeAlias As String = "") As String
        Dim LsSQLComand As Object = New StringBuilder

        Try
            LsSQLComand.Clear()
            LsSQLComand.AppendFormat(" ( {0} + {1} ) ", "VlJuros_Rec", "VlJurosConf_Rec")

            If NomeAlias.Trim <> String.Empty Then LsSQLComand.AppendFormat(" AS {0} ", NomeAlias)

            Return LsSQLComand.ToString

        Catch ex As Exception
            Throw

        End Try
    End Function

    Public Shared Function TotalMultaRecebidas(Optional NomeAlias As String = "") As String
        Dim LsSQLComand As Object = New StringBuilder

        Try
            LsSQLComand.Clear()
            LsSQLComand.AppendFormat(" ( {0} + {1} ) ", "VlMulta_Rec", "VlMultaConf_Rec")

            If NomeAlias.Trim <> String.Empty Then LsSQLComand.AppendFormat(" AS {0} ", NomeAlias)

            Return LsSQLComand.ToString

        Catch ex As Exception
            Throw

        End Try
    End Function

    Public Shared Function TotalCorrecaoAtrasoRecebidas(Optional NomeAlias As String = "") As String
        Dim LsSQLComand As Object = New StringBuilder

        Try
            LsSQLComand.Clear()
            ' The placeholders are swapped, so the output is " ( VlCorrecaoAtrConf_Rec +
            ' VlCorrecaoAtr_Rec )" with the Conf column first. Addition is unaffected, and an
            ' alias still gets its leading space from " AS".
            LsSQLComand.AppendFormat(" ( {1} + {0} )", "VlCorrecaoAtr_Rec", "VlCorrecaoAtrConf_Rec")

            If NomeAlias.Trim <> String.Empty Then LsSQLComand.AppendFormat(" AS {0} ", NomeAlias)

            Return LsSQLComand.ToString

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Also used without an alias inside TotalDescontosRecebidas.
    ''' </summary>
    Public Shared Function TotalDescontoNormalRecebidas(Optional NomeAlias As String = "") As String
        Dim LsSQLComand As New StringBuilder

        Try
            LsSQLComand.Clear()
            LsSQLComand.AppendFormat(" ( {0} + {1} ) ", "VlDesconto_Rec", "VlDescontoConf_Rec")

            If NomeAlias.Trim <> String.Empty Then LsSQLComand.AppendFormat(" AS {0} ", NomeAlias)

            Return LsSQLComand.ToString

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Also used without an alias inside TotalDescontosRecebidas.
    ''' </summary>
    Public Shared Function TotalDescontoCondicional(Optional NomeAlias As String = "") As String
        Dim LsSQLComand As New StringBuilder

        Try
            LsSQLComand.Clear()
            LsSQLComand.AppendFormat(" ( {0} + {1} ) ", "ValDescontoCondicional_rec", "ValDescontoCondicionalConf_rec")

            If NomeAlias.Trim <> String.Empty Then LsSQLComand.AppendFormat(" AS {0} ", NomeAlias)

            Return LsSQLComand.ToString

        Catch ex As Exception
            Throw

        End Try
    End Function
#End Region

    ''' <summary>
    ''' ToString on a member yields its name, which becomes the second segment of the type name, for
    ''' example Fiscal gives "Talledex.UAU.Fiscal.&lt;namespace&gt;.&lt;class&gt;". A cast integer
    ''' with no member, such as 2, yields "2".
    ''' </summary>
    Public Enum enDLLCOMPUAU As Integer
        Comp = 0
        Fiscal = 1
    End Enum

    ''' <summary>
    ''' Set on the first Dispose call and never reset.
    ''' </summary>
    Private disposedValue As Boolean

    ''' <summary>
    ''' The If body is empty, so disposing releases nothing and only marks the object disposed;
    ''' repeated calls change nothing further.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
        ' SuppressFinalize tells the runtime not to run a finalizer for this object after an
        ' explicit Dispose.
        GC.SuppressFinalize(Me)
    End Sub

End Class

End Namespace
