''' <summary>
''' Holds one print instruction: its scope, print type, key, data and X/Y/width/height box.
''' </summary>
Public Class FormPrintInstruction

    Public msScope As String
    Public mnPrintType As FormPrintType
    Public sKey As String
    Public sPrintData As String
    Public mnPrintX As Single
    Public mnPrintY As Single
    Public mnPrintW As Single
    Public mnPrintH As Single


End Class
