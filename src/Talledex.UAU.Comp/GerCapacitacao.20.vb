' Declares nested enumerations for the partial GerCapacitacao class: the owner kind, the search
' mode and the salary type, each with explicit values starting at 1.
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports System.Web
Imports System.Xml.XPath
Imports UAU.Capacitacao.Models.Models
Imports UAU.Capacitacao.Models.Services
Imports UAU.Capacitacao.Services
Imports UAU.Core.ValueObjects
Imports UAU.Dal.Contracts
Imports UAU.Dal.Interfaces.Extensions
Imports UAU.Infra.WcfHelpers
Imports UAU.Pessoas.Services
Imports UAU.Repositorio

Partial Public Class GerCapacitacao


    Public Enum enumEmpresaFunc
        Empresa = 1
        Funcionario = 2
    End Enum

    ''' <summary>
    ''' Reuses values 1 and 2 of enumEmpresaFunc and adds 3, so a stored 1 or 2 means the same in
    ''' both enums.
    ''' </summary>
    Public Enum enumEmpresaFuncPessoa
        Empresa = 1
        Funcionario = 2
        Pessoa = 3
    End Enum
    ''' <summary>
    ''' No member has value 0, so an unassigned variable of this type matches neither search mode.
    ''' </summary>
    Public Enum enumTipoDeBusca
        BuscaPorSalario = 1
        BuscaPorHoras = 2
    End Enum

    ''' <summary>
    ''' Each member's Description attribute holds its Portuguese display text, and its numbers 1 to
    ''' 9 are explicit, so reordering members keeps stored values.
    ''' </summary>
    Public Enum enumTipoSal
        <System.ComponentModel.Description("Mensal")> Mensal = 1
        <System.ComponentModel.Description("Quinzenal")> Quinzenal = 2
        <System.ComponentModel.Description("Semanal")> Semanal = 3
        <System.ComponentModel.Description("Diário")> Diario = 4
        <System.ComponentModel.Description("Horista")> Horista = 5
        <System.ComponentModel.Description("Hora-aula")> HoraAula = 6
        <System.ComponentModel.Description("Tarefa")> Tarefa = 7
        <System.ComponentModel.Description("Pró-labore")> ProLabore = 8
        <System.ComponentModel.Description("RPA")> RPA = 9
    End Enum

End Class
