Imports Talledex.UAU.DAL.UAUADODB
Imports System.Runtime.InteropServices

Namespace UAU.DAL
    ''' <summary>
    ''' Classe responsável por atender as atualizações necessarias.
    ''' </summary>
    ''' <remarks>Classe herda recurso de recordset principalmente para comparar valores.</remarks>
    <ClassInterface(ClassInterfaceType.AutoDual)> Public Class UAUrecordset
        Inherits RecordsetClass
        ''' <summary>
        ''' Armazena o Objeto para atualização.
        ''' </summary>
        ''' <remarks></remarks>
        Private _mysource As Command
        ''' <summary>
        ''' Command responsavel por atualizar o register.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MyCommand() As Command
            Get
                ' Fill sets this to the select command that produced the rows, so the recordset
                ' keeps track of its source.
                Return _mysource
            End Get
            Set(ByVal value As Command)
                _mysource = value
            End Set
        End Property

        ''' <summary>
        ''' Lets COM clients set the position by passing a plain Object. The value must be a
        ''' bookmark taken from this same recordset.
        ''' </summary>
        Public Sub SetBookmark(ByVal bookmark As Object)
            Me.Bookmark = bookmark
        End Sub

        ''' <summary>The rows this recordset shows; 0 while it is closed.</summary>
        Public ReadOnly Property RowCount() As Integer
            Get
                If Me.State <> UAUADODB.ObjectStateEnum.adStateOpen Then Return 0
                Return Me.RecordCount
            End Get
        End Property

        ''' <summary>The recordset itself, as callers that read its rows through this name see it.</summary>
        Public ReadOnly Property RecordSet() As UAUADODB.Recordset
            Get
                Return Me
            End Get
        End Property

        ''' <summary>The same as RecordSet.</summary>
        Public ReadOnly Property RowSet() As UAUADODB.Recordset
            Get
                Return Me
            End Get
        End Property
    End Class

End Namespace
