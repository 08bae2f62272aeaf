' Stand-in for the maker's licence library, which can't be had here. It finds no licence, ever:
' Info2 always answers with an error, so nothing passes the licence check in CMain.main.

''' <summary>
''' Reads the licence that the program runs under.
''' </summary>
Public Class CLicense

    ''' <summary>
    ''' Fills in the buyer, product, licensed templates, trial flag and days left, or sets sError.
    ''' This stand-in has no licence to read, so it leaves them as they are and sets sError.
    ''' </summary>
    Public Shared Sub Info2(ByRef sBuyer As String, ByRef sProduct As String, ByRef aTemplates As ArrayList, _
                            ByRef bTrial As Boolean, ByRef nDays As Integer, ByRef sError As String)
        sError = "No licence found."
    End Sub

End Class
