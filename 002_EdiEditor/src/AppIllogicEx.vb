' An ArgumentException subtype that only forwards its message to the base constructor.
Option Strict On
Option Explicit On
Option Infer Off

Imports Calvirix.Edi.BinFile

Public Class AppIllogicEx
    Inherits ArgumentException

    Sub New(ByVal sMsg As String)
        MyBase.New(sMsg)
    End Sub

End Class
