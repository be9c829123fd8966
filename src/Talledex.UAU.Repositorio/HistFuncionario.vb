' Declares HistFuncionario as an empty subclass of _HistFuncionario with an AutoDual COM class
' interface.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class HistFuncionario
    Inherits _HistFuncionario

End Class
