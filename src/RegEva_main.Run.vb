' Builds a PFAM input file for a rice-paddy pesticide scenario, runs the PFAM model and its
' post-processor as external programs, and reads the daily concentrations they write back into an
' array. btnRun_Click calls PREM_Main. PREM_ErrorHandle checks the form inputs and fills nDeg and
' CHEMNAMEs. PFAMMain confirms the application schedule, turns the rice calendar into day offsets
' from the flood date, and calls PFAMEval2 once per degradate, or once for the parent alone,
' before passing the array to PTI. These methods share class-level state such as UseApps,
' UseInterval, UseHolding, RiceDays and the Rel* day counts, which PFAMMain must set before
' PFAMEval2 writes them out.
Option Explicit On
Partial Public Class RegEva_main
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs one PFAM simulation for compound index iDeg, where 0 means the parent alone and a value
    ''' above 0 means the parent paired with degradate iDeg. It fills CONC(0, day, *) and CONC(iDeg,
    ''' day, *) for days 1 to DAYS, with last index 0 for the canal focal point and 1 for the rice
    ''' field. If the daily output file is missing or empty, it shows a message and returns, leaving
    ''' CONC as it was.
    ''' </summary>
    Private Sub PFAMEval2(ByRef CONC(,,) As Double, ByVal iDeg As Integer)

        Dim selSOL As Single
        Dim selKOC As Single
        Dim selHYDRO As Single
        Dim selAERO As Single
        Dim selAERO_W As Single
        Dim selANAER_W As Single
        Dim selMWT As Single
        Dim selVP As Single
        Dim selAQPHOT As Single
        Dim selSPHOT As Single
        Dim selDKW As Single
        Dim selDKD As Single
        Dim selDKP As Single
        Dim selDKH As Single
        Dim selDKS As Single
        Dim selDKF As Single


        ' With iDeg = 0 these all stay 0, so the second-compound column of every property line
        ' below is written as 0.
        If iDeg > 0 Then
            selSOL = PROPD(iDeg, colSOL)
            selKOC = PROPD(iDeg, colKOC)
            selHYDRO = PROPD(iDeg, colHYDRO)
            selAERO = PROPD(iDeg, colAERO)
            selAERO_W = PROPD(iDeg, colAERO_W)
            selANAER_W = PROPD(iDeg, colANAER_W)
            selMWT = PROPD(iDeg, colMWT)
            selVP = PROPD(iDeg, colVP)
            selAQPHOT = PROPD(iDeg, colAQPHOT)
            selSPHOT = PROPD(iDeg, colSPHOT)
            selDKW = PROPD(iDeg, colDKW)
            selDKD = PROPD(iDeg, colDKD)
            selDKP = PROPD(iDeg, colDKP)
            selDKH = PROPD(iDeg, colDKH)
            selDKS = PROPD(iDeg, colDKS)
            selDKF = PROPD(iDeg, colDKF)
        End If

        ' The input file is overwritten on each call, so every degradate run starts from a new
        ' file.
        Dim objWriter As New System.IO.StreamWriter(APPPath + "PL6\PFAMinput.txt")

        objWriter.WriteLine("***  PFAM5 Input File Generator, developed by Jordan Avery")
        objWriter.WriteLine()
        objWriter.WriteLine()
        objWriter.WriteLine()

        ' Compound count for PFAM: 2 when degradates are evaluated (the parent plus one degradate
        ' per run), otherwise 1.
        If nDeg > 0 Then objWriter.WriteLine("2") Else objWriter.WriteLine("1")

        ' Each property line pairs the parent value, held in class-level fields, with the value of
        ' degradate iDeg taken from PROPD.
        objWriter.WriteLine(AERO_W & "," & selAERO_W)
        objWriter.WriteLine(ANAER_W & "," & selANAER_W)
        objWriter.WriteLine(AERO & "," & selAERO)
        objWriter.WriteLine(AQPHOT & "," & selAQPHOT)
        objWriter.WriteLine(HYDRO & "," & selHYDRO)
        objWriter.WriteLine(MWT & "," & selMWT)
        objWriter.WriteLine(VP & "," & selVP)
        objWriter.WriteLine(SOL & "," & selSOL)
        objWriter.WriteLine(KOC & "," & selKOC)

        objWriter.WriteLine("20,20")
        objWriter.WriteLine("20,20")
        objWriter.WriteLine("20,20")
        objWriter.WriteLine("40,20")

        ' The parent's Henry heat value comes from PROPD row 0 and the second compound's from row
        ' iDeg; with iDeg = 0 the parent value is written twice.
        objWriter.WriteLine(PROPD(0, colHEATHenry) & "," & PROPD(iDeg, colHEATHenry))
        objWriter.WriteLine("20,20")

        ' Only the selected compound's values are written here, in the order DKW, DKD, DKS, DKP,
        ' DKH, which differs from the order in which they were read above.
        objWriter.WriteLine(selDKW)
        objWriter.WriteLine(selDKD)
        objWriter.WriteLine(selDKS)
        objWriter.WriteLine(selDKP)
        objWriter.WriteLine(selDKH)
        objWriter.WriteLine()

        objWriter.WriteLine("=====Application data from the user=====")
        objWriter.WriteLine("True,False")
        objWriter.WriteLine(UseApps) 'number of use
        Dim i As Integer, s1 As String = Nothing, s2 As String = Nothing

        Dim mDate As DateTime = New DateTime(1961, MM1stAPP, DD1stAPP)
        Dim s3 As String = Nothing, s4 As String = Nothing, s5 As String = Nothing, s6 As String = Nothing
        Dim s7 As String = Nothing

        ' Builds comma-terminated day and month lists, stepping UseInterval days between
        ' applications but not after the last one. With UseApps = 3, UseInterval = 7 and a first
        ' application on 5/1, this gives s1 = "1,8,15," and s2 = "5,5,5,"; a step across month end
        ' shows in s2, so 5/28 plus 7 days gives day 4, month 6.
        For i = 1 To UseApps 'use number of applications, 
            s1 += CStr(mDate.Day) + ","          'day of application
            s2 += CStr(mDate.Month) + ","          'month of application

            If i < UseApps Then mDate = mDate.AddDays(UseInterval)
        Next

        objWriter.WriteLine(s1)
        objWriter.WriteLine(s2)

        ' Adds one rate and two zero entries per application, so each list has exactly UseApps
        ' comma-terminated items, matching the date lists.
        For i = 1 To UseApps 'use number of applications, 
            s3 += CStr(UseRate) + ","          'rate of application
            s4 += "0,"          'Incorporation Efficiency
            s5 += "0,"
        Next
        objWriter.WriteLine(s3)
        objWriter.WriteLine(s4)
        objWriter.WriteLine(s5)

        objWriter.WriteLine()

        ' The same lists are written a second time under this header; both blocks come from s1 to
        ' s5.
        objWriter.WriteLine("=====Application data sent to PFAM=====")
        objWriter.WriteLine(UseApps) 'number of use

        objWriter.WriteLine(s1)
        objWriter.WriteLine(s2)
        objWriter.WriteLine(s3)
        objWriter.WriteLine(s4)
        objWriter.WriteLine(s5)
        objWriter.WriteLine()
        objWriter.WriteLine()
        objWriter.WriteLine()
        objWriter.WriteLine()
        objWriter.WriteLine()

        objWriter.WriteLine("=====Met and flood data=====")
        objWriter.WriteLine("w23232.dvf")
        objWriter.WriteLine("38.6") 'latitude
        ' Flood schedule in days after flooding (RiceDays row 1). When holding ends at least two
        ' days before final drain, four events are written: flood at 0, drain at RelDayEndHold,
        ' refill the next day, and final drain. With RelDayEndHold = 30 and RelDayFinalDrain = 100
        ' the cycle line is "0,30,31,100,", while 99 and 100 fall to the two-event branch.
        If RelDayEndHold < RelDayFinalDrain - 1 Then
            objWriter.WriteLine("4,4,4,4")
            objWriter.WriteLine(RiceDays(1, 1))  'day
            objWriter.WriteLine(RiceDays(1, 0))  'month

            s6 = "0," & RelDayEndHold & "," & RelDayEndHold + 1 & "," & RelDayFinalDrain & ","
            objWriter.WriteLine(s6)              'td cycles
            ' Depth for each of the four events: full depth, empty, full again, empty.
            s7 = RiceWaterDepth & "," & 0 & "," & RiceWaterDepth & "," & 0 & ","
            objWriter.WriteLine(s7)              'td depth
            objWriter.WriteLine(s6)              'te cycles
            objWriter.WriteLine(s7)              'te depth
            objWriter.WriteLine(s6)              'tf cycles
            objWriter.WriteLine(s7)              'tf depth
            objWriter.WriteLine(s6)              'tg cycles
            ' The tg depths are all zero, unlike td to tf, which repeat s7.
            objWriter.WriteLine("0,0,0,0,")
        Else
            objWriter.WriteLine("2,2,2,2")
            objWriter.WriteLine(RiceDays(1, 1))  'day
            objWriter.WriteLine(RiceDays(1, 0))  'month

            s6 = "0," & RelDayFinalDrain & ","
            objWriter.WriteLine(s6)              'td cycles
            s7 = RiceWaterDepth & "," & 0 & ","
            objWriter.WriteLine(s7)              'td depth
            objWriter.WriteLine(s6)              'te cycles
            objWriter.WriteLine(s7)              'te depth
            objWriter.WriteLine(s6)              'tf cycles
            objWriter.WriteLine(s7)              'tf depth
            objWriter.WriteLine(s6)              'tg cycles
            objWriter.WriteLine("0,0,")
        End If
        objWriter.WriteLine("True, Flood transition, true =  sharp, false = gradual")
        objWriter.WriteLine()
        objWriter.WriteLine()
        objWriter.WriteLine()
        objWriter.WriteLine()
        objWriter.WriteLine()
        objWriter.WriteLine()
        objWriter.WriteLine()
        objWriter.WriteLine("=====Crop data=====")
        ' Day then month of RiceDays row 3, the date from which PFAMMain counts RelDayMature and
        ' RelDayHarvest.
        objWriter.WriteLine(RiceDays(3, 1) & "," & RiceDays(3, 0))
        objWriter.WriteLine(RelDayMature & "," & RelDayHarvest & "," & RiceCoverage)           'flowering,maturity,coverage
        objWriter.WriteLine()

        objWriter.WriteLine("=====Physical data=====")
        objWriter.WriteLine("1.0e-8")         '1. MINFLOW
        objWriter.WriteLine(RiceWaterDepth)                '2. DCRIT
        objWriter.WriteLine("0.05")           '3. DBENT
        objWriter.WriteLine("0.50")           '4. POROCS
        objWriter.WriteLine("1.35")           '5. DENSCS
        objWriter.WriteLine("0.04")           '6. ROUGHCS
        objWriter.WriteLine("0.01")           '7. CHEARK
        objWriter.WriteLine("30")             '8. DMWET    30 for narrow and elongated; 7 for square
        objWriter.WriteLine("0.005")          '9. MANN
        objWriter.WriteLine("5.0")            '10. LAMBDA
        objWriter.WriteLine("0")              '11. IMAX
        objWriter.WriteLine("0")              '12. IFISH
        objWriter.WriteLine("0")              '13. ICOR
        objWriter.WriteLine("2")              '14. UDISP
        objWriter.WriteLine("1.19")           '15. VOL

        ' Written as AFIELD multiplied by 10000, so an AFIELD of 2 is written as 20000.
        objWriter.WriteLine(AFIELD * 10000)   '16. Field Area, hectare

        objWriter.WriteLine("0, Benthic Leakage")                 'Benthic leakage

        objWriter.WriteLine("False")           '17. Calculates waterbody characteristics
        ' Each of these lines has an empty value before the comma, followed only by its label.
        objWriter.WriteLine(", Watershed Area")                     '18. watershed area
        objWriter.WriteLine(", Watershed Curve Number")   '19. watershed curve number
        objWriter.WriteLine(", Receiving Waterbody Width")               '20. waterbody width
        objWriter.WriteLine(", Receiving Waterbody Depth")             '21. waterbody depth
        objWriter.WriteLine(", Receiving Waterbody Length")                   '22. waterbody length
        objWriter.WriteLine(", Receiving Waterbody Baseflow")               '23. BFVOl

        ' Output paths passed to PFAM; the per-chemical _day file is the one read back below.
        objWriter.WriteLine(APPPath + "PL6\PFAM_" + CHEMNAME_P + "_raw.txt")
        objWriter.WriteLine(APPPath + "PL6\PFAM_" + CHEMNAME_P + "_day.txt")
        objWriter.WriteLine(APPPath + "PL6\PFAM_" + CHEMNAME_P + "_sum.txt")

        objWriter.WriteLine(APPPath + "PL6\PFAM_CArice_waterbody_SummaryStats.txt")

        objWriter.WriteLine(APPPath + "PL6\PFAM_CArice_waterbody_daily.txt")

        objWriter.WriteLine(APPPath + "PL6\PFAM_CArice_waterbody_Benthic_SummaryStats.txt")

        objWriter.WriteLine(APPPath + "PL6\PFAM_CArice_waterbody_Benthic_daily.txt")

        objWriter.WriteLine(APPPath + "PL6\PFAM_" + CHEMNAME_P + "_aux.txt")

        objWriter.Close()
        objWriter = Nothing

        ' Deleting earlier per-chemical outputs before the run keeps the existence check below
        ' from accepting the results of a previous run. The fixed waterbody output files are not
        ' deleted.
        SysFun.myDeleteFile2(APPPath + "PL6\PFAM_" + CHEMNAME_P + "_raw.txt")
        SysFun.myDeleteFile2(APPPath + "PL6\PFAM_" + CHEMNAME_P + "_day.txt")
        SysFun.myDeleteFile2(APPPath + "PL6\PFAM_" + CHEMNAME_P + "_sum.txt")
        SysFun.myDeleteFile2(APPPath + "PL6\PFAM_" + CHEMNAME_P + "_aux.txt")

        ' The working directory is set to PL6 because the input file is passed by bare name. Shell
        ' style 0 hides the window, and Wait = True blocks until each program exits, so the
        ' post-processor only starts after PFAM finishes.
        My.Computer.FileSystem.CurrentDirectory = APPPath + "PL6\"
        Shell(exePFAM + " PFAMinput.txt", 0, True)
        Shell(exePFAMpost + " PFAMinput.txt", 0, True)


        '''''''''''''''''''''''''''''read result from text file######################

        My.Computer.FileSystem.CurrentDirectory = APPPath

        ' A missing or empty daily file is treated as a failed run. CONC then keeps whatever it
        ' held, which is all zeros on the first call from PFAMMain.
        If Not System.IO.File.Exists(APPPath + "PL6\PFAM_" + CHEMNAME_P + "_day.txt") Then
            MsgBox("PFAM simulation fails!")
            Exit Sub
        End If

        Dim streamrain As New System.IO.StreamReader(APPPath + "PL6\PFAM_" + CHEMNAME_P + "_day.txt")

        If streamrain.EndOfStream = True Then
            streamrain.Close()
            MsgBox("PFAM simulation fails!")
            Exit Sub
        End If

        ' Skips the 9 header lines that come before the first day's row.
        For i = 1 To 9
            s7 = streamrain.ReadLine
        Next

        Dim TempArray() As String

        For i = 1 To DAYS
            s7 = streamrain.ReadLine
            ' Splits on spaces into at most 15 fields, dropping the empty entries that runs of
            ' spaces leave.
            TempArray = s7.Split(" ", 15, System.StringSplitOptions.RemoveEmptyEntries)

            ' The day's entries are zeroed first, so a day without a numeric reading ends as 0.
            ' Row 0 is rewritten by every call, so with several degradates the parent values kept
            ' are those from the last run.
            CONC(0, i, 0) = 0
            CONC(0, i, 1) = 0

            If iDeg > 0 Then
                CONC(iDeg, i, 0) = 0
                CONC(iDeg, i, 1) = 0
            End If

            ' Values are taken only from rows whose fourth field is "manual_release"; on other
            ' rows the day stays 0. Fields 5 and 8 hold the parent and fields 10 and 13 the second
            ' compound.
            If TempArray(3) = "manual_release" Then
                If IsNumeric(TempArray(5)) Then CONC(0, i, 0) = CDbl(TempArray(5)) 'canal focal point 
                If IsNumeric(TempArray(8)) Then CONC(0, i, 1) = CDbl(TempArray(8)) 'rice field
                If iDeg > 0 Then
                    If IsNumeric(TempArray(10)) Then CONC(iDeg, i, 0) = CDbl(TempArray(10)) 'canal focal point 
                    If IsNumeric(TempArray(13)) Then CONC(iDeg, i, 1) = CDbl(TempArray(13)) 'rice field
                End If
            End If

        Next

        streamrain.Close()
        streamrain = Nothing


    End Sub


    ''' <summary>
    ''' Confirms the application plan with the user, converts the rice calendar in RiceDays (row r,
    ''' column 0 = month, 1 = day) into day offsets, runs PFAMEval2 and passes CONC to PTI. It
    ''' returns -1 when the user declines or cancels or the schedule does not fit before final
    ''' drain, and 1 once PTI has been called.
    ''' </summary>
    Private Function PFAMMain() As Integer

        Dim ss As String
        Dim i As Integer
        Dim iDeg As Integer
        Dim CONC(,,) As Double

        If UseApps > 1 Then
            ss = "Due to required water holding, multiple applications for rice pesticides have different definition than other use patterns. It's defined as allowed number of applications per held water. "
            ss = ss + "For example, a rice pesticide may be allowed for multiple applications per season, but only once per held water. In this case, the product should be modeled for single application only (by setting [Max. number of applications per held water] to 1) ." + vbCr + vbCr
            ss = ss + "Please confirm that multiple applications are allowed within each water-holding period."
            If MsgBox(ss, vbQuestion + vbYesNo) = MsgBoxResult.No Then Return -1
        End If

        ' Reset before showing the dialog, so that any way of closing it that leaves
        ' dialog_normalclose at -1 counts as a cancel.
        dialog_normalclose = -1
        ricePara.ShowDialog()
        If dialog_normalclose = -1 Then 'user cancelled
            MsgBox("Evaluation is cancelled by user.", vbInformation + vbOKOnly) : Return -1
        End If


        ' A negative difference means the first application falls before the flood date (row 1),
        ' so the user is asked to confirm a pre-flood application.
        If DateDiff("d", CDate(RiceDays(1, 0) & "/" & RiceDays(1, 1) & "/1961"), CDate(MM1stAPP & "/" & DD1stAPP & "/1961")) < 0 Then
            If MsgBox("Pre-flood application(s):" + vbCr + vbCr + "One or more applications are proposed before the field flooding scheduled on " & RiceDays(1, 0) & "/" & RiceDays(1, 1) & "." + vbCr + vbCr + "Please confirm.", vbYesNo + vbQuestion) = MsgBoxResult.No Then Return -1
        End If


        ' Advances to the last application date: with 3 applications 7 days apart starting on 5/1,
        ' mDate ends on 5/15.
        Dim mDate As Date = New DateTime(1961, MM1stAPP, DD1stAPP)

        For i = 1 To (UseApps - 1)
            mDate = mDate.AddDays(UseInterval)
        Next

        ' Rejects the plan when fewer than UseHolding days lie between the last application and
        ' final drain (row 2). With the last application on 5/15, drain on 6/10 (26 days) and
        ' UseHolding = 30, the run is refused.
        If DateDiff("d", mDate, CDate(RiceDays(2, 0) & "/" & RiceDays(2, 1) & "/1961")) < UseHolding Then

            ss = "Late application(s):" + vbCr + vbCr
            ss = ss + "Pesticide application or water-holding period is scheduled after the final drain scheduled on " & RiceDays(2, 0) & "/" & RiceDays(2, 1) & "." + vbCr + vbCr
            ss = ss + "Please check [1] water-holding period, [2] pre-harvest interval, and [3] date of application."
            MsgBox(ss, vbExclamation + vbOKOnly)
            Return -1

        Else
            ' RelDayEndHold counts days from flooding to the end of holding; with flooding on 5/1,
            ' the last application on 5/15 and UseHolding = 30, it is 44. It is raised to at least
            ' UseHolding, which applies when applications come before the flood and the count
            ' would be smaller.
            mDate = mDate.AddDays(UseHolding) 'last day of water-holding period
            RelDayEndHold = DateDiff("d", CDate(RiceDays(1, 0) & "/" & RiceDays(1, 1) & "/1961"), mDate)
            If RelDayEndHold < UseHolding Then RelDayEndHold = UseHolding

            RelDayFinalDrain = DateDiff("d", CDate(RiceDays(1, 0) & "/" & RiceDays(1, 1) & "/1961"), CDate(RiceDays(2, 0) & "/" & RiceDays(2, 1) & "/1961"))
            ' Maturity and harvest are counted from the row 3 date rather than from the flood
            ' date, matching the crop line that PFAMEval2 writes.
            RelDayMature = DateDiff("d", CDate(RiceDays(3, 0) & "/" & RiceDays(3, 1) & "/1961"), CDate(RiceDays(4, 0) & "/" & RiceDays(4, 1) & "/1961"))
            RelDayHarvest = DateDiff("d", CDate(RiceDays(3, 0) & "/" & RiceDays(3, 1) & "/1961"), CDate(RiceDays(5, 0) & "/" & RiceDays(5, 1) & "/1961"))

            ' The indexes are compound (0 = parent), day (PFAMEval2 uses 1 to DAYS) and location
            ' (0 canal, 1 rice field). Clear zeroes the whole array, so a failed run leaves zeros.
            ReDim CONC(nDeg, DAYS, 1)
            Array.Clear(CONC, 0, CONC.Length)
            ' Each degradate needs its own PFAM run because the input file holds the parent and
            ' only one second compound.
            If nDeg > 0 Then
                For iDeg = 1 To nDeg
                    Call PFAMEval2(CONC, iDeg)
                Next
            Else
                Call PFAMEval2(CONC, 0)
            End If

            Call PTI(CONC)   'output

            Return 1

        End If


    End Function

    ''' <summary>
    ''' Validates the form input, showing a message and returning -1 at the first problem. Otherwise
    ''' it fills nDeg and CHEMNAMEs, reopens the database if viewer edits were saved, and returns 1.
    ''' </summary>
    Private Function PREM_ErrorHandle() As Integer

        Dim i As Integer


        'PESTICIDE INFO
        '''''''''''''''''''''''CHECK DATA INPUT'''''''''''''''''''''''''''''''
        '''chemical selection check
        If CHEMNAME_P = Nothing Then
            MsgBox("Please specify the chemical (parent AI) for evaluation.")
            Return -1
        End If

        '''rice use pattern
        If obxHPattern.Checked And cbxHPattern.SelectedItem Is Nothing Then
            MsgBox("Please select the pesticide use pattern.")
            Return -1
        End If

        If Not IsNumeric(txtAPPEFF.Text) Or Not IsNumeric(txtDRIFT.Text) Then
            MsgBox("Invalid values for application efficiency and/or drift fraction.")
            Return -1
        End If


        '''model prediction for degredates
        nDeg = 0
        ' nDeg stays 0 unless degradate evaluation is checked; when it is, low-risk use patterns
        ' and an empty degradate list are both rejected.
        If chkDegEval.Checked Then
            If obxMPattern.Checked Then MsgBox("Model-based evaluation on degradates are not required for products with LOW-RISK use patterns", MsgBoxStyle.Exclamation) : Return -1
            nDeg = lstDeg.Items.Count
            If nDeg = 0 Then
                MsgBox("Option for degradate evaluation is selected, but no degradates are specified in the list.", MsgBoxStyle.Exclamation)
                Return -1
            Else
                ReDim CHEMNAMEs(nDeg)
            End If
        End If

        ' CHEMNAMEs ends with nDeg + 1 entries: index 0 for the parent and 1 to nDeg for the list
        ' items, in list order.
        ReDim CHEMNAMEs(nDeg)   'first element [0] for the concerned compounds, and the rest for degredates
        CHEMNAMEs(0) = CHEMNAME_P

        If nDeg > 0 Then
            i = 1
            ' A list item equal to the parent name stops validation with -1; entries filled before
            ' it remain in CHEMNAMEs.
            For Each Me_DEG_ITEM In lstDeg.Items
                If Me_DEG_ITEM = CHEMNAME_P Then
                    MsgBox(Me_DEG_ITEM & " is currently considered as both the parent and degradate compounds. " & "Please make sure the parent compound is selected in the chemical data editor.")
                    Return -1
                Else
                    CHEMNAMEs(i) = Me_DEG_ITEM
                End If
                i = i + 1
            Next
        End If

        ' When edits were saved from the data viewer, the DAO database is closed and reopened at
        ' DatabasePathName, so later reads go through a new connection.
        If SaveChangeFromDataViewer() Then
            Dim dbEngine As New DAO.DBEngine
            dbase.Close()
            dbase = dbEngine.OpenDatabase(DatabasePathName)
        End If


        Return 1

    End Function


    ''' <summary>
    ''' The button stays disabled while PREM_Main runs, so further clicks cannot start a second run
    ''' until it returns.
    ''' </summary>
    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        btnRun.Enabled = False
        Call PREM_Main()
        btnRun.Enabled = True
    End Sub
End Class
