' Helpers for the provento/desconto records: they build the text of a change log (a header naming
' the origin, then one padded line per field with its value turned into readable text), copy
' values between the company-level and employee-level records and between their history variants
' by matching property names through reflection, and break a proportionality code into its bit
' values. The log helpers only build strings and keep no state between calls. The converters
' create a fresh target object on each call, and a target property keeps its default whenever no
' matching non-null source value is found.
Option Strict Off
Option Explicit On
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Comp.GerProventoDesconto
Imports Talledex.UAU.Helpers.Comparaveis
Imports Talledex.UAU.Comp.Helper.Processamento.ProcessamentoRubricasEconsignado

Partial Public Class GerProventoDesconto

    ''' <summary>
    ''' Builds one log line with the field label padded or cut to 26 characters so the colons line
    ''' up. For example, "Salario" (7 chars) gets 19 spaces and then ":" and the value. A label
    ''' longer than 26 is truncated with no padding. When quebraDeLinha is True, vbNewLine is
    ''' appended.
    ''' </summary>
    Private Function FormatarLinhaDoLog(ByVal descricaDoCampo As String, ByVal valor As String, ByVal quebraDeLinha As Boolean) As String
        Dim tamanhoLinha As Integer = 26
        Dim tamanhoDiferenca As Integer
        If descricaDoCampo.Length > tamanhoLinha Then
            descricaDoCampo = descricaDoCampo.Substring(0, tamanhoLinha)
            tamanhoDiferenca = 0
        Else
            tamanhoDiferenca = tamanhoLinha - descricaDoCampo.Length
        End If

        Try
            Dim linha = descricaDoCampo + New String(" ", tamanhoDiferenca) + ":" + valor
            If quebraDeLinha = True Then linha += vbNewLine
            Return linha
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the log header: a fixed title line, a line with the enum description of the origin,
    ''' and a blank line that separates the header from the field lines built by FormatarLinhaDoLog.
    ''' </summary>
    Private Function FormatarCabecalhoDoLog(ByVal origem As Origem) As String
        '*******Alterações efetuadas******

        Dim cabecalho As New System.Text.StringBuilder

        Try
            cabecalho.AppendLine("*******Alterações efetuadas******")
            cabecalho.AppendLine(String.Format("Origem alteração: {0}", MetodosGerais.GetEnumDescription(origem, False)))
            cabecalho.AppendLine("")
            Return cabecalho.ToString()
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Copies values from provDescOrigem into a new instance of typeRetorno by matching property
    ''' names after swapping the table suffix. The string named ProcessoRetorno takes its suffix
    ''' from the source type and ProcessoOrigem takes its suffix from the target type.
    ''' </summary>
    Public Function ConverterProvDesc(ByVal provDescOrigem As Object, ByVal typeRetorno As Type) As Object

        Try
            Dim objRetorno As Object
            Dim objProvDescEmpInfo As New ProvDescEmpInfo
            Dim objProvDescFuncInfo As New ProvDescFuncInfo
            Dim ProcessoRetorno As String = "_PD"
            Dim ProcessoOrigem As String = "_PD"
            Dim objRtn As Object

            objRetorno = New Object
            ' The target type must have a public parameterless constructor, or CreateInstance
            ' throws before any copying begins.
            objRetorno = Activator.CreateInstance(typeRetorno)

            Dim PropsOrigem() As System.Reflection.PropertyInfo

            Select Case provDescOrigem.GetType

                Case objProvDescEmpInfo.GetType
                    ProcessoRetorno &= "Emp"
                Case objProvDescFuncInfo.GetType
                    ProcessoRetorno &= "Func"
            End Select

            ' If the target is a ProvDescFuncInfo, ProcessoOrigem becomes "_PDFunc". If the source
            ' is a ProvDescEmpInfo, ProcessoRetorno becomes "_PDEmp". A target property "X_PDFunc"
            ' is then looked up on the source as "X_PDEmp".
            Select Case objRetorno.GetType

                Case objProvDescEmpInfo.GetType
                    ProcessoOrigem &= "Emp"
                Case objProvDescFuncInfo.GetType
                    ProcessoOrigem &= "Func"
            End Select

            Dim PropsRetorno() As System.Reflection.PropertyInfo = objRetorno.GetType.GetProperties
            PropsOrigem = provDescOrigem.GetType.GetProperties

            For Each Prop In PropsRetorno
                Try
                    ' The company key and employee key properties are never copied, so the target
                    ' keeps its own identifying column whatever the direction of the conversion.
                    If Prop.Name = objProvDescEmpInfo.ColumnNames.CodEmp_PDEmp Then Continue For
                    If Prop.Name = objProvDescFuncInfo.ColumnNames.NumCapRH_PDFunc Then Continue For
                    Dim objProvDescEmpPropriedade As String = Prop.Name.Replace(ProcessoOrigem, ProcessoRetorno)
                    For Each PropOrigem In PropsOrigem
                        If objProvDescEmpPropriedade = PropOrigem.Name Then
                            ' IsColumnNull is late-bound on Object, which Option Strict Off
                            ' allows. A null source column is skipped, so the matching target
                            ' property keeps its default value.
                            If Not provDescOrigem.IsColumnNull(objProvDescEmpPropriedade) Then
                                objRtn = GetPropertyValue(provDescOrigem, objProvDescEmpPropriedade)
                                Prop.SetValue(objRetorno, objRtn, Nothing)
                                Exit For
                            End If
                        End If
                    Next
                Catch ex As Exception
                    'Como esta ConverterProvDesc é chamado recursivamente e só preenche
                    'com os dados setado do objRetorno posso utilizar o try catch para evitar que qualquer 
                    'erro nao desejado altere o ponteiro do relogio verde do browser.
                End Try
            Next
            Return objRetorno
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Works the same way as ConverterProvDesc, but the type checks use the history info classes,
    ''' so the suffix swap only happens when the source and target are HistoricoProvDescEmpInfo or
    ''' HistoricoProvDescFuncInfo.
    ''' </summary>
    Public Function ConverterHistoricoProvDesc(ByVal provDescOrigem As Object, ByVal typeRetorno As Type) As Object

        'Atualizar tablela Histórica na Conversão da 
        'Tabela convencional ProvDesc/Inclusão das novas tabelas HIstóricas
        'NVTI Notas a Verbas Aplicada no Processamento de ID

        Try

            Dim objRetorno As Object
            Dim objHistoricoProvDescEmpInfo As New HistoricoProvDescEmpInfo
            Dim objHistoricoProvDescFuncInfo As New HistoricoProvDescFuncInfo
            Dim ProcessoRetorno As String = "_PD"
            Dim ProcessoOrigem As String = "_PD"
            Dim objRtn As Object

            objRetorno = New Object
            objRetorno = Activator.CreateInstance(typeRetorno)

            Dim PropsOrigem() As System.Reflection.PropertyInfo

            Select Case provDescOrigem.GetType

                Case objHistoricoProvDescEmpInfo.GetType
                    ProcessoRetorno &= "Emp"
                Case objHistoricoProvDescFuncInfo.GetType
                    ProcessoRetorno &= "Func"
            End Select

            Select Case objRetorno.GetType

                Case objHistoricoProvDescEmpInfo.GetType
                    ProcessoOrigem &= "Emp"
                Case objHistoricoProvDescFuncInfo.GetType
                    ProcessoOrigem &= "Func"
            End Select

            Dim PropsRetorno() As System.Reflection.PropertyInfo = objRetorno.GetType.GetProperties
            PropsOrigem = provDescOrigem.GetType.GetProperties

            For Each Prop In PropsRetorno

                Try
                    If Prop.Name = objHistoricoProvDescEmpInfo.ColumnNames.CodEmp_PDEmp Then Continue For
                    If Prop.Name = objHistoricoProvDescFuncInfo.ColumnNames.NumCapRH_PDFunc Then Continue For
                    Dim objProvDescEmpPropriedade As String = Prop.Name.Replace(ProcessoOrigem, ProcessoRetorno)

                    For Each PropOrigem In PropsOrigem

                        If objProvDescEmpPropriedade = PropOrigem.Name Then

                            If Not provDescOrigem.IsColumnNull(objProvDescEmpPropriedade) Then
                                objRtn = GetPropertyValue(provDescOrigem, objProvDescEmpPropriedade)
                                Prop.SetValue(objRetorno, objRtn, Nothing)
                                Exit For
                            End If

                        End If


                    Next
                Catch ex As Exception
                    'Como esta ConverterProvDesc é chamado recursivamente e só preenche
                    'com os dados setado do objRetorno posso utilizar o try catch para evitar que qualquer 
                    'erro nao desejado altere o ponteiro do relogio verde do browser.
                End Try
            Next

            Return objRetorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Turns a raw field value into text for the log. The field is chosen by the part of the
    ''' property name before its first underscore, uppercased. A name with no underscore makes InStr
    ''' return 0, and Substring(0, -1) then throws.
    ''' </summary>
    Private Function FormatarValorPropriedadeProventoDesconto(ByVal propriedade As String, ByVal valor As String) As String

        Try
            Dim outPut As String
            Dim mGerProcesso As New GerProcessoESocial
            propriedade = propriedade.Substring(0, InStr(propriedade, "_") - 1)
            Select Case propriedade.ToUpper
                ' For these flags, "0" maps to Sim and "1" to Não. SALARIO below uses the opposite
                ' mapping. Any other value jumps to the default formatting.
                Case "RAIS", "RESCISAO", "DECTERCEIRO", "FERIAS", "PENSAOAL", "CONTSINDICAL", "BASEADTOQUINZ", "VERBAIRRF", "VERBADEC", "VERBAINSS", "FIXO", "INSTITUTO", "INCIMP", "RETENCAO", "VERBAIRRFPLR"
                    If Trim(valor) = "0" Then
                        outPut = "0 - Sim"
                    ElseIf Trim(valor) = "1" Then
                        outPut = "1 - Não"
                    Else
                        GoTo padroes
                    End If
                Case "SALARIO"
                    If Trim(valor) = "1" Then
                        outPut = "1 - Sim"
                    ElseIf Trim(valor) = "0" Then
                        outPut = "0 - Não"
                    Else
                        GoTo padroes
                    End If
                Case "ATINAT"
                    If Trim(valor) = "0" Then
                        outPut = "0 - Ativo"
                    ElseIf Trim(valor) = "1" Then
                        outPut = "1 - Inativo"
                    Else
                        GoTo padroes
                    End If
                Case "DIASHORAS"
                    If Trim(valor) = "H" Then
                        outPut = "H - Horas"
                    ElseIf Trim(valor) = "D" Then
                        outPut = "D - Dias"
                    Else
                        GoTo padroes
                    End If
                ' The value must be convertible by CDate, or the call throws. Dates are written as
                ' dd/MM/yyyy whatever the current culture.
                Case "INICIOVALIDADE", "TERMINOVALIDADE"
                    outPut = Format(CDate(valor), "dd/MM/yyyy")
                Case Else
' This is the shared fallback, reached either by Case Else or by GoTo from a flag case with an
' unexpected value. A blank or whitespace-only value is shown as "(vazio)", and anything else is
' returned unchanged.
padroes:
                    outPut = If(String.IsNullOrEmpty(valor.Trim), "(vazio)", valor)
            End Select
            Return outPut

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Tests the bits 2 through 128 in ascending order and returns the ones that are set as
    ''' strings. Bit 1 is not checked. For example, 6 gives "2,4", which splits to {"2","4"}. A code
    ''' with none of these bits gives an array holding a single empty string.
    ''' </summary>
    Public Function MontarDadosProporcionalidade(ByVal codProporcionalidade As Integer) As String()
        Dim proporcionalidade As String = ""

        If (2 And codProporcionalidade) > 0 Then
            proporcionalidade = "2"
        End If

        If (4 And codProporcionalidade) > 0 Then
            ' A comma is added only after the first match, so the joined string never starts with
            ' a separator.
            If proporcionalidade <> "" Then proporcionalidade += ","
            proporcionalidade += "4"
        End If

        If (8 And codProporcionalidade) > 0 Then
            If proporcionalidade <> "" Then proporcionalidade += ","
            proporcionalidade += "8"
        End If

        If (16 And codProporcionalidade) > 0 Then
            If proporcionalidade <> "" Then proporcionalidade += ","
            proporcionalidade += "16"
        End If

        If (32 And codProporcionalidade) > 0 Then
            If proporcionalidade <> "" Then proporcionalidade += ","
            proporcionalidade += "32"
        End If

        If (64 And codProporcionalidade) > 0 Then
            If proporcionalidade <> "" Then proporcionalidade += ","
            proporcionalidade += "64"
        End If

        If (128 And codProporcionalidade) > 0 Then
            If proporcionalidade <> "" Then proporcionalidade += ","
            proporcionalidade += "128"
        End If

        Return proporcionalidade.Split(",")

    End Function

End Class
