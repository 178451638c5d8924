Option Strict Off
Option Explicit On

Imports System.Drawing
Imports CalveLor
Imports BarSN
Partial Public Class clsMotion
    Dim WithEvents VideoEvents As clsVideo		'Object to hand video events
    'Constants

    Public logFineYPositions As Boolean


    '***************************************************************************
    'INTERNAL EVENTS
    '***************************************************************************

    '***************************************************************************
    'Loading and unloading signals 
    '***************************************************************************
    'Signal that loading will start
    Event LoadBarInitiate As LoadBarInitiateEventHandler
    'Signal that loading is completed
    Event LoadBarTerminate As LoadBarTerminateEventHandler
    'Signal that unloading will start
    Event UnloadBarInitiate As UnloadBarInitiateEventHandler
    'Signal that unloading is completed
    Event UnloadBarTerminate As UnloadBarTerminateEventHandler
    Event EnableHeadsInitiate As EnableHeadsInitiateEventHandler
    Event EnableHeadsTerminate As EnableHeadsTerminateEventHandler

    '***************************************************************************
    'Fill Designators and Sort bar signals 
    '***************************************************************************
    'Signal that filling designators will start
    Event FillDesignatorsInitiate As FillDesignatorsInitiateEventHandler
    'Signal that filling designators is completed
    Event FillDesignatorsTerminate As FillDesignatorsTerminateEventHandler

    'Signal that user program is exiting
    Event ApplicationExit As ApplicationExitEventHandler
    Event ConfirmBarSort As ConfirmBarSortEventHandler
    Public LastBumpedEdge As Short			 'last edge that s_bump found
    Public TempByPassAdjustEdge As Boolean   'bypass pitch adjustment for 1st probe after rotate
    Public SliderMapInitialized As Boolean   ' True if Slider map for bar is fully built
    Public testtype As Short 'holds the last passed test type value here to test for trays to sort out
    Public TestHeadType As Short  'Holds head type to test for during complete bar processing

    Public SortProxy As Short			 'Used to flag sort proxy as opposed to normal testing for individual test and testing
    Private lCurrentBarLength As Short			 'current length of bar
    Private lCurrentBarType As clsBar.HeadType			 'Type of head, only one kind per BAR
    Public CurrentState As Short			 'at end of s_goto_next_point state value points here
    Private lTotalSliders As Short			 'this much slider(s) per bar, only one kind per BAR
    Private lVacuum As Boolean			   'Tray FB Vacuum control
    Public DispStatus As String		   'Display string that says what is happening with stage thread in plain English
    Public ManualMode As Boolean			 'When true, bar has been loaded into fixture manually
    Public ManualStart As Short
    Public ManualEnd As Short
    Public StartInProgress As Boolean
    Dim CompleteTestInProgress As Boolean
    Dim mvarLowPowerMode As Boolean    ' force everything to home coordinates or not
    Public ManualOffset As Single
    Public CurSN As String   'holds current serial number, if any
    Public CurSNHeadNumber As Short ' holds the 'logical' or 'UI' number of the head that has the active SN
    Dim GenericSNSliderTestInProgress As Boolean ' flag true if active test slider is identifying generic SN slider (head 47)
    Public DoNotResetBarOffsetError As Boolean  'flag so that m_offset_error doesn't get reset to true on each move.  return true to keep from being reset
    Public SavedLastSNPosition As Short   'holds the last edge at which the SN was read
    Public UserSNReady As Boolean  ' indicates user is willing to read an SN
    Public UserOCRHeadNum As Short   ' head to read SN from anytime button is pushed
    Public CurrentEDOffset As Single   ' holds the current offset for head used to read SN with ED
    Public CurrentZOCROffset As Single   ' holds the current offset for head used to read SN with ZOCR
    Public StopUserInteractionTimer As Boolean ' set from manual or direct command to kill the worker timer loop
    Private lAbortLocalFunction As Boolean ' When True stops asynchronous processing when it is running in the background
    'Variable and objects this class need to work with
    Private SliderTestOrder() As clsSliderDescription		  'Object array that holds the order of request for the next slider
    Private RequestSliderCounter As Short		  'Slider request counter
    Public CurrentSlider As clsSliderDescription         'Pointer to slider to be tested next
    ''' <summary>
    ''' Indexed by slider column of the bar being probed. Entries may be Nothing.
    ''' </summary>
    Private CurrentRow() As clsSliderDescription        'Pointer to row of currently probing sliders (units)
    Public FirstPossibleCol As Short                          ' first column on sort head
    Public Reprobes As Short           ' Holder of how many times to probe this bar on Retest Fails
    Private NeedToCloseLoop As Boolean ' If true, need to issue close loop on next move
    Private CloseLoopTo As Single   ' If needing to close loop on next move, this is what to close loop on
    'Pitch tracking variable. Set in the move routine, and used to determine if X should
    'be in A line (lagging) negative pixels or B line (leading) positive pixels, based
    'on the determined actual pitch angle of the bar.
    Public PitchCorrection As Single

    ' *************** added for pitch correction
    Public CurBarPxOffset As Double
    Public CurBarPxSlope As Double
    Public CurProbePxTarget As Double
    ' added for automatic alignment using 2D correlation
    Public PxAlignScore As Double
    '*** end of additions
    Public CH0lbl As System.Windows.Forms.Label
    Public CH1lbl As System.Windows.Forms.Label

    ''' <summary>
    ''' Example: with five bars queued and one requested, this gives 4 - 0 = 4.
    ''' </summary>
    Public Function BarsLeftToTest() As Short
        ' Determines how many bars are left to be tested for the current session
        BarsLeftToTest = UBound(SliderTestOrder) - RequestSliderCounter
    End Function

    ''' <summary>
    ''' A negative tray or row searches the current row instead of the map. Returns the first
    ''' non-Nothing slider in column order, or Nothing when there is none.
    ''' </summary>
    Public Function GetFirstAvailSlider(ByRef TrayNum As Short, ByRef RowNum As Short) As clsSliderDescription
        Dim i As Integer
        Dim SlidMap(,) As clsSliderDescription
        If TrayNum < 0 Or RowNum < 0 Then
            For i = 0 To UBound(CurrentRow)
                If CurrentRow(i) IsNot Nothing Then
                    GetFirstAvailSlider = CurrentRow(i)
                    Exit Function
                End If
            Next i
            GetFirstAvailSlider = Nothing
        Else
            SlidMap = Me.lSliderMap.Item(TrayNum)
            For i = 0 To UBound(SlidMap, 2)
                If SlidMap(RowNum, i) IsNot Nothing Then
                    GetFirstAvailSlider = SlidMap(RowNum, i)
                    Exit Function
                End If
            Next i
            GetFirstAvailSlider = Nothing
        End If
    End Function

    Public Function GetCurRowSlider(ByVal colNum As Short) As clsSliderDescription
        If colNum >= 0 And colNum < CurrentRow.Length Then
            GetCurRowSlider = CurrentRow(colNum)
        Else 'Return Null
            GetCurRowSlider = Nothing
        End If
    End Function

    Public Sub SetCurRowSlider(ByVal colNum As Short, ByRef NewSlider As clsSliderDescription)
        ' colNum must lie within 0 to UBound(CurrentRow).
        CurrentRow(colNum) = NewSlider
    End Sub
    Public Function GetSlider(ByVal TrayNum As Short, ByVal RC As Point) As clsSliderDescription
        ' And binds tighter than AndAlso, so the tray index is checked before any array bound is
        ' read. RC.X is the row (first dimension) and RC.Y the column.
        If TrayNum >= 0 And TrayNum < lSliderMap.Count AndAlso (RC.X >= 0 And RC.Y >= 0 And RC.X <= UBound(Me.lSliderMap.Item(TrayNum), 1) And RC.Y <= UBound(Me.lSliderMap.Item(TrayNum), 2)) Then
            GetSlider = Me.lSliderMap.Item(TrayNum)(RC.X, RC.Y)
        Else
            GetSlider = Nothing
        End If
    End Function
    Public Sub SetSlider(ByVal TrayNum As Short, ByVal rc As Point, ByRef NewState As clsSliderDescription)
        ' Uses the same (row, column) layout as GetSlider. The tray and both indices must be in
        ' range.
        Me.lSliderMap.Item(TrayNum)(rc.X, rc.Y) = NewState
    End Sub
    Friend Sub CloseLoop()
        ' The flag is cleared after one call, so repeated calls issue at most one close-loop per
        ' request.
        If NeedToCloseLoop Then
            objCont.CloseLoop(2, CloseLoopTo, 0, False, 0)
            NeedToCloseLoop = False
        End If
    End Sub
    Public Sub BuildBarDB(Optional ByRef lTrayPurpose As Short = 1)
        'Calling this sub will completely rebuild slider order list.  Call this before
        'asking for product sliders if number of bars or bar type changes
        Dim ts, i, tempval, TrayCounter, jj As Short, SliderNumber As clsSliderDescription, ColCounter, RowCounter As Short
        Dim Temparray As New List(Of clsSliderDescription)
        Dim SearchDirection As Short
        Dim NeedToMove As Boolean
        Dim NumberOfSliders, NumberOfEmpties As Short
        Temparray.Clear()
        If Me.ManualMode Then 'in manual mode, only add the existing slider to the current test localfunction
            For RowCounter = 0 To Me.TotalSliders - 1
                SliderNumber = CurrentRow(RowCounter)
                If SliderNumber IsNot Nothing AndAlso SliderNumber.TestOutComeNumeric = lTrayPurpose Then
                    ' RC.Y is set to the slider's column in the current row.
                    SliderNumber.RC.Y = RowCounter
                    Temparray.Add(SliderNumber)
                    ' Exit For makes this increment void. At most one slider is queued: the first
                    ' in the current row whose outcome matches lTrayPurpose.
                    RowCounter = RowCounter + 1
                    Exit For
                End If
            Next
        Else

            If testtype = 0 Then 'Normal probe sequence to test heads
                ' Normal testing covers the trays of the first tray type, starting at tray 0 when
                ' RearrangeForSort is set and at IOTraySelection otherwise.
                If TrayTypes(0).RearrangeForSort Then
                    TrayCounter = 0
                    SearchDirection = TrayTypes(0).NumberOfTrays - 1
                Else
                    TrayCounter = TrayTypes(0).IOTraySelection
                    SearchDirection = TrayTypes(0).NumberOfTrays - 1 'as before
                End If
            Else 'Sort Order sequence
                ' Sort order covers only the trays after those of the first tray type.
                TrayCounter = TrayTypes(0).NumberOfTrays
                SearchDirection = TraysList.Count - 1
            End If
            ' The upper bound is read once when the loop starts, so reusing SearchDirection as the
            ' loop variable does not change the range.
            For SearchDirection = TrayCounter To SearchDirection

                If TraysList.Item(SearchDirection).IOTraySelection = 0 Then 'We are looking at input trays, need to order from first bar to last one
                    For RowCounter = 0 To TraysList.Item(SearchDirection).BarsPerTray - 1                                                                                              'first look for available slider in a row
                        CalculateNumberofSliders(SearchDirection, RowCounter, NumberOfSliders, NumberOfEmpties, lTrayPurpose, testtype)                                 'Look only for arranged sliders for test
                        If NumberOfSliders > 0 Then
                            SliderNumber = GetFirstAvailSlider(SearchDirection, RowCounter)                                                                                                                   'found it
                            If Me.PrepareRowForDB(SliderNumber, lTrayPurpose, False) Then
                                Temparray.Add(SliderNumber)
                            End If
                        End If
                    Next RowCounter                                                                                                                                                                               'RowCounter
                Else 'We are looking at output trays which need to be ordered last bar first available
                    TrayCounter = 1
                    ColCounter = Temparray.Count + 1
                    For RowCounter = TraysList.Item(SearchDirection).BarsPerTray - 1 To 0 Step -1
                        CalculateNumberofSliders(SearchDirection, RowCounter, NumberOfSliders, NumberOfEmpties, lTrayPurpose, testtype)
                        If NumberOfSliders = 0 Then 'no bar here to worry about
                            TrayCounter += 1
                        Else
                            SliderNumber = GetFirstAvailSlider(SearchDirection, RowCounter)
                            ' TrayCounter counts the empty rows seen since the last bar taken from
                            ' this tray, and starts at 1 for each tray. A value of 0 means the bar
                            ' in the row just above was taken with no gap, so this bar is passed
                            ' as in the way.
                            If PrepareRowForDB(SliderNumber, lTrayPurpose, TrayCounter < 1) Then
                                TrayCounter = 0
                                If ColCounter > Temparray.Count Then
                                    Temparray.Add(SliderNumber)
                                    ColCounter = Temparray.Count
                                Else
                                    ' Each later bar of the same output tray is inserted at the
                                    ' same index, ahead of the bar added before it. Rows are
                                    ' scanned from last to first, yet the tray's bars end up in
                                    ' ascending row order. Example: the list holds two bars and
                                    ' rows 9, 7 and 5 qualify; the result is [.., .., r5, r7, r9].
                                    Temparray.Insert(ColCounter - 1, SliderNumber)
                                    ColCounter = ColCounter
                                End If

                            End If
                        End If
                    Next
                End If
            Next
        End If
        If Temparray.Count = 0 Then ' something bad has happened, but we got some sort of array back to send to the RequestProduction
            'Send back null condition slider
            ReDim SliderTestOrder(0)
            RequestProductionSlider(True)
            RequestProductionSlider(False)
        Else
            ReDim SliderTestOrder(Temparray.Count - 1)
            For RowCounter = 0 To Temparray.Count - 1
                SliderTestOrder(RowCounter) = Temparray(RowCounter)
            Next RowCounter

            ' After the reset the counter is -1, so the first request returns entry 0 and
            ' BarsLeftToTest returns the full count.
            RequestProductionSlider(True)
        End If

    End Sub

    ''' <summary>
    ''' Returns True when a matching sort row exists in another output tray, when the caller marks
    ''' the bar as in the way, or when NumberOfEmpties is above 0.
    ''' </summary>
    Private Function PrepareRowForDB(ByRef SPtr As clsSliderDescription, ByVal lTrayPurpose As Short, ByVal BarIsInAWay As Boolean) As Boolean
        'Consolidated function.sets flags for bars in ways and heads not to be tested for the current row under investigation
        Dim OutChute, j, k As Short
        Dim NeedToMove As Boolean
        Dim NumberOfSliders, NumberOfEmpties As Short
        Dim SearchDirection As Short
        SearchDirection = TrayTypes(0).NumberOfTrays
        ' Only trays from NumberOfTrays on are searched, and a match in the slider's own tray does
        ' not count.
        For OutChute = SearchDirection To TraysList.Count - 1
            If CheckRowForSort(OutChute, SPtr.RC.X, SPtr.Tray) And OutChute <> SPtr.Tray Then
                NeedToMove = True
                Exit For
            End If
        Next OutChute
        NeedToMove = NeedToMove Or BarIsInAWay
        Me.CalculateNumberofSliders(SPtr.Tray, SPtr.RC.X, j, NumberOfEmpties, lTrayPurpose, testtype)
        ' Every slider in the row is flagged whether or not the row is returned. When
        ' NumberOfEmpties is 0, all of its sliders are marked not for testing. The j set by the
        ' call above is overwritten here.
        For j = 0 To Me.TotalSliders - 1
            If Me.lSliderMap(SPtr.Tray)(SPtr.RC.X, j) IsNot Nothing Then Me.lSliderMap(SPtr.Tray)(SPtr.RC.X, j).NotForTesting = (NumberOfEmpties = 0)
        Next j
        NeedToMove = NeedToMove Or (NumberOfEmpties > 0)
        PrepareRowForDB = NeedToMove
    End Function
    Public Function RequestProductionSlider(Optional ByRef Reset_Renamed As Boolean = False) As clsSliderDescription
        'I can only ask for one slider at a time and I always want the active one.
        'If we have more than one head to test for this purpose, do I want them all here at the same time?
        'I will ask for them one at a time.  That will eliminate repeats.
        'If we run out of sliders to test, we need to send back some sort of null condition so that
        'it won't be confused with a previously tested slider.
        Dim RowCounter As Short, lTray, lRow As Short
        Dim jj As Short
        Dim RetSlider As clsSliderDescription
        RetSlider = Nothing
        Try


            If Reset_Renamed Then
                RequestSliderCounter = -1
                RequestProductionSlider = Nothing
                Exit Function
            End If
            RequestSliderCounter = RequestSliderCounter + 1


            If RequestSliderCounter <= UBound(SliderTestOrder) Then
                RetSlider = SliderTestOrder(RequestSliderCounter)
                'get the next queued slider
                If RetSlider IsNot Nothing Then 'Look for an available slider of the correct head type
                    lTray = RetSlider.Tray
                    lRow = RetSlider.RC.X
                    For jj = 0 To Me.TotalSliders - 1
                        ' A negative TestHeadType accepts any slider that is present. If nothing
                        ' in the row matches, the queued slider itself is returned.
                        If Me.lSliderMap(lTray)(lRow, jj) IsNot Nothing AndAlso (TestHeadType < 0 Or Me.lSliderMap(lTray)(lRow, jj).TestOutComeNumeric = TestHeadType) Then
                            RetSlider = Me.lSliderMap(lTray)(lRow, jj)
                            Exit For 'If and/or req depart
                        End If
                    Next jj
                End If
            Else
                ' The counter keeps rising on calls past the end, so BarsLeftToTest goes negative.
                RequestProductionSlider = Nothing
                Exit Function
            End If
            RequestProductionSlider = RetSlider
        Catch ex As Exception
            ExceptionHandler("RequestProcutionSlider", ex, ErrModID)
            ' Any exception is logged and returned as Nothing, the same as an exhausted list.
            RequestProductionSlider = Nothing
        End Try


    End Function
    Public Sub AbortLocalFunction()
        lAbortLocalFunction = True
    End Sub

    Default ReadOnly Property [CurrentPosition](ByVal axs As Short) As Single
        Get
            Select Case axs
                Case 1 'x axis
                    ' X and Y are reported relative to their park positions, and Z as the raw
                    ' controller value. Example: CurrentPos(1) of 105 with XPark 100 gives 5. Any
                    ' axis other than 1 to 3 gives 0.
                    CurrentPosition = objCont.CurrentPos(1) - objCont.XPark
                Case 2 'y axis
                    CurrentPosition = objCont.CurrentPos(2) - objCont.YPark
                Case 3 'z axis
                    CurrentPosition = objCont.CurrentPos(3)
                Case Else
                    CurrentPosition = 0
            End Select
        End Get
    End Property
    'Get the current bar length instance to find out number of sliders
    Public Property TotalSliders() As Short
        Get
            ' A BarLength of -1 gives 0 sliders instead of indexing the bar length list.
            If BarLength = -1 Then
                TotalSliders = 0
            Else
                TotalSliders = objBar.BarLength(BarLength).NSLIDERS
            End If


        End Get
        Set(ByVal Value As Short)
            Dim DesignWrite As Quasi97.clsXarrayShell
            Dim i, StepSlds As Short
            'Whenever this number changes we have to do stuff to the array
            'Any parent history information gets lost here.
            Try
                ' FirstPossibleCol stays -1 when QST is Nothing or no head is enabled.
                FirstPossibleCol = -1
                ' With more than two probes StepSlds is a Mod divisor below. A value of 0 raises
                ' an exception, which the Catch logs, leaving the later rows unwritten.
                StepSlds = objTester.StepNSliders
                If QST IsNot Nothing Then
                    QST.SystemParameters.NumberOfHeads = Value
                    DesignWrite = QST.OptionsParameters.hdSelect
                    ' Columns written per head: 1 enable flag, 2 label, 3 probe order, 4 and 5
                    ' probe flags.
                    For i = 0 To DesignWrite.Upperbound(1)
                        DesignWrite.Value(i, 2) = objBar.BarLength.Item(BarLength).sliderids.Item(i).HdLabel
                        DesignWrite.Value(i, 1) = objBar.BarLength.Item(BarLength).sliderids.Item(i).HdEnable  'Head order of enabled heads
                        If FirstPossibleCol < 0 And CBool(DesignWrite.Value(i, 1)) Then FirstPossibleCol = i
                        'END DESIGNATOR OPERATION

                        DesignWrite.Value(i, 3) = i
                        ' With ProbesAvailable below 1, columns 4 and 5 keep their old values and
                        ' column 3 keeps i.
                        If objTester.ProbesAvailable > 2 Then
                            DesignWrite.Value(i, 3) = TrickyOrder(i)
                            If objBar.ReverseMotion = 0 Then
                                ' StepSlds / 2 is a floating division. Example with StepSlds 5:
                                ' positions 3 and 4 of each step pass the upper-half test, and
                                ' positions 0 to 2 do not. ReverseMotion inverts only column 5.
                                ' Column 4 always uses the upper-half test.
                                DesignWrite.Value(i, 5) = CLogic((i Mod StepSlds) >= (StepSlds / 2))
                            Else
                                DesignWrite.Value(i, 5) = CLogic((i Mod StepSlds) < (StepSlds / 2))
                            End If
                            DesignWrite.Value(i, 4) = CLogic((i Mod StepSlds) >= (StepSlds / 2)) 'C++
                        ElseIf objTester.ProbesAvailable = 1 Then
                            DesignWrite.Value(i, 4) = 0 'One time between
                            DesignWrite.Value(i, 5) = 0 '1 time till end
                        ElseIf objTester.ProbesAvailable = 2 Then
                            DesignWrite.Value(i, 4) = 0 'One time between
                            DesignWrite.Value(i, 5) = 1 ' 1 set, total probes does not need to be
                        End If
                    Next
                    QST.DesignatorsParameters.RedimDesignators()
                End If
            Catch ex As Exception
                ExceptionHandler("TotalSliders", ex, ErrModID)
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Gives every slider of the current row its serial number, counted along the bar from the SN
    ''' that head HeadNum carries (BarSN numbers only the heads that have one). EnableHeads then
    ''' hands the row's serial numbers to the host's designators.
    ''' </summary>
    Public Sub FillDesignators(ByVal SN As String, ByVal HeadNum As Short)
        Try
            If BarLength < 0 Then Exit Sub
            Dim ids As List(Of clsBar.sldID) = objBar.BarLength(BarLength).sliderids
            Dim SNs(ids.Count - 1, 1) As String
            Dim FillArr(ids.Count - 1) As String
            Dim EnableAr(ids.Count - 1) As Boolean
            Dim HasSNAr(ids.Count - 1) As Boolean
            Dim i As Short
            For i = 0 To ids.Count - 1
                EnableAr(i) = ids(i).HdEnable
                HasSNAr(i) = ids(i).hasSN
                SNs(i, 0) = ids(i).HdLabel
            Next
            RaiseEvent FillDesignatorsInitiate(SNs)
            objBar.FillOutSNArray(SN, HeadNum, FillArr, EnableAr, HasSNAr)
            For i = 0 To ids.Count - 1
                If HasSNAr(i) Then
                    SNs(i, 1) = FillArr(i)
                    If i <= UBound(CurrentRow) AndAlso CurrentRow(i) IsNot Nothing Then CurrentRow(i).SliderSerialNumber = FillArr(i)
                End If
            Next
            RaiseEvent FillDesignatorsTerminate(SNs)
        Catch ex As Exception
            ExceptionHandler("FillDesignators", ex, ErrModID)
        End Try
    End Sub
End Class
