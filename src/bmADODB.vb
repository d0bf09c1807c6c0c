''' <summary>Shared SQL text and the forms' shortcuts to the connection.</summary>
Public Module bmADODB
    Public vSQL As String
    Public vRecAffected As Integer
    Public gCnt As IConnection

    ''' <summary>goFC.GetCodeDscp on pCnt (goFC when Nothing); psOther is not used.</summary>
    Public Function GetCodeDscp(ByVal psCodeType As String, ByVal psCode As String, ByRef psDscp As String, _
                                ByVal psOther As String, ByVal pCnt As FitsConnection) As Boolean
        If pCnt Is Nothing Then pCnt = goFC
        Return pCnt.GetCodeDscp(psCodeType, psCode, psDscp)
    End Function

    ''' <summary>goFC.GetParamValue on pCnt (goFC when Nothing).</summary>
    Public Function GetParamValue(ByVal psName As String, ByRef psValue As String, ByVal pCnt As FitsConnection) As Boolean
        If pCnt Is Nothing Then pCnt = goFC
        Return pCnt.GetParamValue(psName, psValue)
    End Function

    ''' <summary>Fills the grid below its fixed rows with the query's rows, one row a record.</summary>
    Public Sub FGLoad(ByVal pGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal psSQL As String)
        Dim lRs As FitsRS = goFC.Execute(psSQL)
        pGrid.Rows = pGrid.FixedRows
        Do While Not lRs.EOF
            pGrid.AddItem(lRs.WriteToLine(False, vbTab))
            lRs.MoveNext()
        Loop
    End Sub
End Module
