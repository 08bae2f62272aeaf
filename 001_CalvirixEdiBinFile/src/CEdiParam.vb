''' <summary>
''' Holds the settings for an EDI interchange: the ISA, GS and ST field values, plus control numbers
''' that start at 1. The three delimiter characters stay at "x" until IsEdiFile overwrites them from
''' the file's ISA header.
''' </summary>
Public Class CEdiParam
	Public cDe As Char = "x"
	Public cSe As Char = "x"
	Public cCe As Char = "x"
	Public sIsaHerAddrQualifier As String
	Public sIsaHerAddr As String
	Public sIsaSecurityQualifier As String
	Public sIsaSecurityInfo As String
	Public sIsaAuthoQualifier As String
	Public sIsaAuthoInfo As String
	Public sIsaInterchangeStandard As String
	Public sIsaInterchangeVersion As String
	Public sIsaAckRequested As String
	Public sIsaTestProduction As String
	Public sGsFunctionalGroupID As String
	Public sGsAgencyCode As String
	Public sGsIndustryVersionID As String
	Public sGsHerAppID As String
	Public sGsMyAppID As String
	Public sStTransactionId As String
	Public nIsaNo As Integer = 1             'Unique ISA control number
	Public nGsNo As Integer = 1              'GS number in group
	Public nStNo As Integer = 1              'ST number in group
End Class
