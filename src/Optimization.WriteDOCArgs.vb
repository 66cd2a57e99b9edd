' Writes a snapshot of the optimizer's shared module-level state to the text file DotArgs.txt,
' with one label-and-value line for each scalar or array element. WriteDOCArgs only reads that
' state. The one parameter it prints is IGOTO, and ToFile decides whether a file is written at
' all. Each line has the form "Name = ,value", so the comma splits every record into a label
' column and a value column. Every array listed is passed to UBound, so each must be dimensioned
' before the call.
Partial Module Optimization

#Region "BIASP subroutine arguments"

#End Region

#Region "DOT arguments"
#End Region

#Region "BIDS subroutine arguments, dimensioned to be passed"
#End Region

#Region "added to pass arrays for bidsm"
#End Region

    ''' <summary>
    ''' IGOTO is only read and printed here, so passing it ByRef never changes the caller's value.
    ''' When ToFile is False, no file is opened and nothing is written.
    ''' </summary>
    Friend Sub WriteDOCArgs(ByRef IGOTO As Integer, Optional ByRef ToFile As Boolean = False)
        Dim i As Integer
        Dim unit As Integer
        If ToFile = True Then


            ' FreeFile returns the next unused file number, so this unit cannot collide with files
            ' that other code holds open. The number is positive, which the closing test at the
            ' end of the method relies on.
            unit = FreeFile()
            Dim mode As Integer = 0
            ' OpenMode.Output creates the file or truncates an existing one, so each call replaces
            ' the previous dump instead of appending to it.
            FileOpen(unit, BuildFilePath("DotArgs.txt", 7, mode), OpenMode.Output)
            PrintLine(unit, "IGOTO = ," & CStr(IGOTO))
            PrintLine(unit, "IPRINT = ," & CStr(IPRINT))
            ' Each array block starts with its upper bound, so a reader knows how many element
            ' lines follow. For example, UBound 3 gives "DesignVariableValue Bound = ,3" and then
            ' lines for indexes 1, 2 and 3. Index 0 is never printed in any block.
            PrintLine(unit, "DesignVariableValue Bound = ," & CStr(UBound(DesignVariableValue)))
            For i = 1 To UBound(DesignVariableValue)
                PrintLine(unit, "DesignVariableValue (" & ToSTR(i) & ") = ," & DesignVariableValue(i))
            Next
            ' This loop is bounded by DesignVariableValue, not by its own array, and no Bound line
            ' is written for it. ContinuousDesignVariableValue must therefore have at least as
            ' many elements, or the indexing throws.
            For i = 1 To UBound(DesignVariableValue)
                PrintLine(unit, "ContinuousDesignVariableValue (" & ToSTR(i) & ") = ," & ContinuousDesignVariableValue(i))
            Next
            PrintLine(unit, "DesignVariableLowerBound Bound = ," & CStr(UBound(DesignVariableLowerBound)))
            For i = 1 To UBound(DesignVariableLowerBound)
                PrintLine(unit, "DesignVariableLowerBound (" & ToSTR(i) & ") = ," & DesignVariableLowerBound(i))
            Next
            PrintLine(unit, "DesignVariableUpperBound Bound = ," & CStr(UBound(DesignVariableUpperBound)))
            For i = 1 To UBound(DesignVariableUpperBound)
                PrintLine(unit, "DesignVariableUpperBound (" & ToSTR(i) & ") = ," & DesignVariableUpperBound(i))
            Next
            PrintLine(unit, "NumDesignVariables = ," & CStr(NumDesignVariables))
            PrintLine(unit, "NumConstraints = ," & CStr(NumConstraints))
            PrintLine(unit, "ContinuousObjective = ," & CStr(ContinuousObjective))
            PrintLine(unit, "ContinuousConstraintValue Bound = ," & CStr(UBound(ContinuousConstraintValue)))
            For i = 1 To UBound(ContinuousConstraintValue)
                PrintLine(unit, "ContinuousConstraintValue (" & ToSTR(i) & ") = ," & ContinuousConstraintValue(i))
            Next
            PrintLine(unit, "IDISCR Bound = ," & CStr(UBound(IDISCR)))
            For i = 1 To UBound(IDISCR)
                PrintLine(unit, "IDISCR (" & ToSTR(i) & ") = ," & IDISCR(i))
            Next
            PrintLine(unit, "DISCRT Bound = ," & CStr(UBound(DISCRT)))
            For i = 1 To UBound(DISCRT)
                PrintLine(unit, "DISCRT (" & ToSTR(i) & ") = ," & DISCRT(i))
            Next

            ' XBND is written as a flat list from index 1, and NRXBND and NCXBND follow it as
            ' separate scalar lines.
            PrintLine(unit, "XBND Bound = ," & CStr(UBound(XBND)))
            For i = 1 To UBound(XBND)
                PrintLine(unit, "XBND (" & ToSTR(i) & ") = ," & XBND(i))
            Next
            PrintLine(unit, "NRXBND = ," & CStr(NRXBND))
            PrintLine(unit, "NCXBND = ," & CStr(NCXBND))
            PrintLine(unit, "BX Bound = ," & CStr(UBound(BX)))
            For i = 1 To UBound(BX)
                PrintLine(unit, "BX (" & ToSTR(i) & ") = ," & BX(i))
            Next
            PrintLine(unit, "IBX Bound = ," & CStr(UBound(IBX)))
            For i = 1 To UBound(IBX)
                PrintLine(unit, "IBX (" & ToSTR(i) & ") = ," & IBX(i))
            Next
            PrintLine(unit, "BXL Bound = ," & CStr(UBound(BXL)))
            For i = 1 To UBound(BXL)
                PrintLine(unit, "BXL (" & ToSTR(i) & ") = ," & BXL(i))
            Next
            PrintLine(unit, "BXU Bound = ," & CStr(UBound(BXU)))
            For i = 1 To UBound(BXU)
                PrintLine(unit, "BXU (" & ToSTR(i) & ") = ," & BXU(i))
            Next
            PrintLine(unit, "XBST Bound = ," & CStr(UBound(XBST)))
            For i = 1 To UBound(XBST)
                PrintLine(unit, "XBST (" & ToSTR(i) & ") = ," & XBST(i))
            Next

            ' Unlike the other arrays, WK, IWK and ConstraintValue print only their nonzero
            ' elements, so the Bound line can exceed the number of element lines. For example, a
            ' WK with bound 5 holding 0, 2.5, 0, 0, 1 writes only WK (2) and WK (5), and a reader
            ' must treat the missing indexes as zero.
            PrintLine(unit, "WK Bound = ," & CStr(UBound(WK)))
            For i = 1 To UBound(WK)
                If WK(i) <> 0 Then
                    PrintLine(unit, "WK (" & ToSTR(i) & ") = ," & WK(i))
                End If
            Next
            PrintLine(unit, "NRWK = ," & CStr(NRWK))
            PrintLine(unit, "IWK Bound = ," & CStr(UBound(IWK)))
            For i = 1 To UBound(IWK)
                If IWK(i) <> 0 Then
                    PrintLine(unit, "IWK (" & ToSTR(i) & ") = ," & IWK(i))
                End If
            Next
            PrintLine(unit, "NRIWK = ," & CStr(NRIWK))
            PrintLine(unit, "ConstraintValue Bound = ," & CStr(UBound(ConstraintValue)))
            For i = 1 To UBound(ConstraintValue)
                If ConstraintValue(i) <> 0 Then
                    PrintLine(unit, "ConstraintValue (" & ToSTR(i) & ") = ," & ConstraintValue(i))
                End If
            Next
            PrintLine(unit, "RPRM Bound = ," & CStr(UBound(RPRM)))
            For i = 1 To UBound(RPRM)
                PrintLine(unit, "RPRM (" & ToSTR(i) & ") = ," & RPRM(i))
            Next
            PrintLine(unit, "IPRM Bound = ," & CStr(UBound(IPRM)))
            For i = 1 To UBound(IPRM)
                PrintLine(unit, "IPRM (" & ToSTR(i) & ") = ," & IPRM(i))
            Next
            ' From here to the end, each line is a single scalar with no Bound line before it.
            ' NumDesignVariables is written a second time here, so a reader keyed by label sees
            ' that name twice.
            PrintLine(unit, "objective = ," & CStr(objective))
            PrintLine(unit, "NumDesignVariables = ," & CStr(NumDesignVariables))
            PrintLine(unit, "IFIL = ," & CStr(IFIL))
            PrintLine(unit, "IPRDOC = ," & CStr(IPRDOC))
            PrintLine(unit, "II = ," & CStr(II))
            PrintLine(unit, "JJ = ," & CStr(JJ))
            PrintLine(unit, "j1 = ," & CStr(j1))
            PrintLine(unit, "k1 = ," & CStr(K1))
            PrintLine(unit, "FBST = ," & CStr(FBST))
            PrintLine(unit, "CTSAV = ," & CStr(CTSAV))
            PrintLine(unit, "ICYC = ," & CStr(ICYC))
            PrintLine(unit, "NSEP = ," & CStr(NSEP))
            PrintLine(unit, "NOPT = ," & CStr(NOPT))
            ' FBST1 is joined without CStr, and the & operator converts it to text implicitly.
            PrintLine(unit, "FBST1 = ," & FBST1)
            PrintLine(unit, "IFATHM = ," & CStr(IFATHM))
            PrintLine(unit, "icount1 = ," & CStr(icount1))
            PrintLine(unit, "NODES1 = ," & CStr(NODES1))
            PrintLine(unit, "NODEST = ," & CStr(NODEST))
            PrintLine(unit, "NODE1 = ," & CStr(NODE1))
            PrintLine(unit, "NODE2 = ," & CStr(NODE2))
            ' This is the last record written. The unit stays open until the check after the If
            ' block closes it.
            PrintLine(unit, "N1 = ," & CStr(N1))
        Else
            For i = 1 To UBound(DesignVariableValue)

            Next
            For i = 1 To UBound(DesignVariableValue)

            Next
            For i = 1 To UBound(DesignVariableLowerBound)

            Next
            For i = 1 To UBound(DesignVariableUpperBound)

            Next
            For i = 1 To UBound(ContinuousConstraintValue)

            Next
            For i = 1 To UBound(IDISCR)

            Next
            For i = 1 To UBound(DISCRT)

            Next

            For i = 1 To UBound(XBND)

            Next
            For i = 1 To UBound(BX)

            Next
            For i = 1 To UBound(IBX)

            Next
            For i = 1 To UBound(BXL)

            Next
            For i = 1 To UBound(BXU)

            Next
            For i = 1 To UBound(XBST)

            Next

            For i = 1 To UBound(WK)
                If WK(i) <> 0 Then

                End If
            Next

            For i = 1 To UBound(IWK)
                If IWK(i) <> 0 Then

                End If
            Next

            For i = 1 To UBound(ConstraintValue)
                If ConstraintValue(i) <> 0 Then

                End If
            Next
            For i = 1 To UBound(RPRM)

            Next
            For i = 1 To UBound(IPRM)

            Next

        End If
        ' Only the ToFile branch opens a unit. When ToFile is False, unit was never assigned and is 0.
        If unit <> 0 Then FileClose(unit)
    End Sub

End Module
