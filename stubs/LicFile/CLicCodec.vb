' Stand-in for the maker's licence library, which can't be had here. It finds no licence, ever.

''' <summary>
''' Reads a licence file.
''' </summary>
Public Class CLicCodec

    ''' <summary>
    ''' Gives the licensee's name, the licence text and, for an evaluation copy, its date. This
    ''' stand-in finds no licence in any file, so all three come back empty.
    ''' </summary>
    Public Shared Sub ReadLicense(ByVal sFile As String, ByRef sName As String, ByRef sLicense As String, ByRef sDate As String)
        sName = ""
        sLicense = ""
        sDate = ""
    End Sub

End Class
