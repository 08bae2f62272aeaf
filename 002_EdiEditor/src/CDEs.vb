Option Strict On
Option Explicit On
Option Infer Off

Imports Calvirix.Edi.BinFile

''' <summary>
''' Builds the element (DE) children of a segment node and reads or writes element values by 1-based
''' position.
''' </summary>
Friend Class CDEs

    '
    ' Add DEs below the segment tree node passed
    '
    Public Shared Sub AddDEs(ByVal ndD As clsNodeD)
        Dim ndS As clsNodeS
        Dim des As clsNodeD
        ndS = ndD.DnodeSchema
        ndS = CType(ndS.FirstNode, clsNodeS)
        ' One empty DE is added per schema child in schema order, except usage Relational. Skipped
        ' children shift later positions, so a DE's position can differ from its schema position.
        Do While Not ndS Is Nothing
            ' 4/26/2007, for heir edi, allow if DE use=R (required) only
            If ndS.Usage <> Calvirix.Edi.BinFile.Usage.Relational Then
                des = New clsNodeD(ndS, "")
                ndD.Nodes.Add(des)
            End If

            ndS = CType(ndS.NextNode, clsNodeS)
        Loop
    End Sub

    ''' <summary>
    ''' nDE is 1-based. A null segment, nDE of zero or less, or nDE past the last child leaves
    ''' everything unchanged.
    ''' </summary>
    Public Shared Sub SetDeValue(ByVal ndSegment As clsNodeD, ByVal nDE As Integer, ByVal sKey As String)
        Dim nd As clsNodeD

        If ndSegment Is Nothing Then
            Exit Sub
        End If

        nd = CType(ndSegment.FirstNode, clsNodeD)
        Do Until nd Is Nothing
            nDE -= 1
            If nDE = 0 Then
                nd.DnodeValue = sKey
                Exit Do
            End If
            nd = CType(nd.NextNode, clsNodeD)
        Loop
    End Sub

    ''' <summary>
    ''' Returns "" for a null segment, nDE of zero or less, or nDE past the last child, as well as
    ''' for an empty value.
    ''' </summary>
    Public Shared Function GetDeValue(ByVal ndSegment As clsNodeD, ByVal nDE As Integer) As String
        Dim nd As clsNodeD
        Dim sValue As String

        sValue = ""
        If Not ndSegment Is Nothing Then
            nd = CType(ndSegment.FirstNode, clsNodeD)
            Do Until nd Is Nothing
                nDE -= 1
                If nDE = 0 Then
                    sValue = nd.DnodeValue
                    Exit Do
                End If
                nd = CType(nd.NextNode, clsNodeD)
            Loop
        End If

        Return sValue
    End Function

End Class
