Option Strict On

''' <summary>
''' Lists this year's or next year's notification events from G_Event or G_EventNextY, and deletes
''' one on double-click.
''' </summary>
Public Class frmEventList
    ''-----------------------------------------------------------------------------------------------------------------------
    ''   Control info when Form_Load.
    ''   1.  Eventinftxt in databaseフォルダ内に自動作成.
    ''   2.  Show all event which can send mai of select year.
    ''   3.  Message is displayed for a while with txtHint1's text in datagridview1 when all event can read.
    ''   4.  Message is hidden after display time has passed.
    ''-----------------------------------------------------------------------------------------------------------------------
    Private Const C_ONETIMETIMER_INTERVAL As Integer = 500                  '' 500msec.
    ''' <summary>
    ''' With the 500 ms interval, ticks 1 to 8 toggle the hint. Tick 9 (about 4.5 s after Load)
    ''' hides it and enables the grid.
    ''' </summary>
    Private Const C_ONETIMETIMER_MAXCNT As Integer = 8
    Private Loc_OneTimeTimerCnt As Integer = 0                              '' Counter of one time timer.
    Private Sub DoInitScreen()
        ''-------------------------------------------------------------
        '' Initialize screen.
        ''-------------------------------------------------------------
        Dim intThisYear As Integer
        Dim intTo As Integer
        Dim intIdx As Integer
        Dim intResult As Integer
        Dim strWork As String

        '' Display prepared years(two year).
        strWork = KSPBAS1.KSPToday2()                       '' Get Year.Month.Day.    
        ' Only the first four characters are taken as the year. Val gives 0 for non-numeric text.
        intThisYear = CInt(Val(strWork.Substring(0, 4)))    '' Get YYYY.
        intTo = intThisYear + 1
        cmbYear.Items.Clear()                       '' Initialize.

        cmbYear.Items.Add(intThisYear.ToString("0000"))     '' This year.
        cmbYear.Items.Add(intTo.ToString("0000"))           '' Next year.

        '' Get year(YYYY) of eventinf.txt.
        intIdx = 0                                  '' This year.
        ' Setting SelectedIndex raises SelectedIndexChanged, which draws the grid from the tables
        ' before they are reread below. The call at the end draws it again.
        cmbYear.SelectedIndex = intIdx

        intIdx = 1                                  '' From Jun-2015.
        ' The year held in element 1 stands for the whole this-year table. The file is reread only
        ' when that year is not the current one.
        intResult = G_Event(intIdx).DoRetMyYear()   '' Return as I.E. 2015.
        If intResult <> intThisYear Then
            DoReadEventInf()                        '' Do read eventinf.txt and set values.
        End If

        ' With no events the hint and the disabled grid set in Load are undone at once, because no
        ' tick will come to do it.
        If DoGetEventCount() < 1 Then
            '' Disable onttimeTimer because of  no event info.
            tmrOneTime.Enabled = False              '' No need onetimetimer event.
            txtHint1.Visible = False
            DataGridView1.Enabled = True
        Else
            tmrOneTime.Interval = C_ONETIMETIMER_INTERVAL       '' Set interval time.
            tmrOneTime.Enabled = True                           '' Make onetimetimer work.
        End If

        DoDispGrid_ByComboVal()
    End Sub

    ''-----------------------------------------------------------------------------------------
    ''   Display event list.
    ''-----------------------------------------------------------------------------------------
    Private Sub DispEventList(intYYYY As Integer)
        Dim intLoop As Integer

        DataGridView1.Rows.Clear()              '' Clear all rows.

        '' This year.
        Dim intIdx As Integer = 1           '' From Jun-2015.
        ' Both tables are walked over indexes 1 to 100. If both report the selected year, rows
        ' from both appear with the same numbers.
        If G_Event(intIdx).DoRetMyYear() = intYYYY Then
            For intLoop = 1 To GC_EventMax
                DispEventList_SUB(G_Event(intLoop), intLoop)
            Next
        End If

        '' Next year.
        If G_EventNextY(intIdx).DoRetMyYear() = intYYYY Then
            For intLoop = 1 To GC_EventMax
                DispEventList_SUB(G_EventNextY(intLoop), intLoop)
            Next
        End If
    End Sub

    ''-----------------------------------------------------------------------------------------
    ''   Display event list(sub).
    ''-----------------------------------------------------------------------------------------
    Private Sub DispEventList_SUB(ByRef tEvent As T_EVENT, intLoop As Integer)
        Dim intIdx As Integer
        Dim intCol As Integer
        Dim strShowData As String, strShowSendTo As String

        '' When intNO = 0, no data.
        If tEvent.intNo < 1 Or tEvent.intSENTFLAG = 0 Then   '' intSENTFLAG = 0 then no need to send.
            Return                              '' No need display.
        End If

        '' Add new row.
        DataGridView1.Rows.Add()
        intIdx = DataGridView1.Rows.Count - 1       '' Display index.
        intCol = 0                                  '' No(between 1 to 100)･NOT Event_No.
        ' The delete handler reads this column back with Val to find the entry, so it must stay
        ' first and numeric.
        DataGridView1.Rows(intIdx).Cells(intCol).Value = intLoop.ToString("000")
        intCol = intCol + 1                         '' Event yyyy/mm/dd hh:mmの設定.
        strShowData = tEvent.intYYYY.ToString("0000") & "/" & tEvent.intMM.ToString("00") & "/" & tEvent.intDD.ToString("00") & " " &
                                tEvent.intHour.ToString("00") & ":" & tEvent.intMinute.ToString("00")
        DataGridView1.Rows(intIdx).Cells(intCol).Value = strShowData
        intCol = intCol + 1                         '' Make mail to.
        strShowSendTo = ModOsirase.DoMakeMailTo(tEvent.strSendTo1, tEvent.strSendTo2, tEvent.strSendTo3)
        DataGridView1.Rows(intIdx).Cells(intCol).Value = strShowSendTo
        intCol = intCol + 1                         '' Event date.
        DataGridView1.Rows(intIdx).Cells(intCol).Value = tEvent.strEVENTDATETIME
        intCol = intCol + 1                         '' Event contents.
        DataGridView1.Rows(intIdx).Cells(intCol).Value = tEvent.strEVENTBODY
        intCol = intCol + 1                         '' Job.
        DataGridView1.Rows(intIdx).Cells(intCol).Value = tEvent.strJob
    End Sub

    ''-----------------------------------------------------------------------------------------
    ''   Select year and display event list.
    ''-----------------------------------------------------------------------------------------
    Private Sub cmbYear_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbYear.SelectedIndexChanged
        DoDispGrid_ByComboVal()
    End Sub

    Private Sub DoDispGrid_ByComboVal()
        Dim strData As String
        Dim intYYYY As Integer

        '' Value of Combobox.
        strData = cmbYear.Text.Trim
        If strData = "" Then Exit Sub
        intYYYY = CInt(Val(strData))

        ' Years of 2000 or below, including 0 from unreadable text, leave the grid as it is.
        If intYYYY > 2000 Then
            DispEventList(intYYYY)                  '' Display event list.
        End If
    End Sub

#Region "Form-Level Event Hndler"
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        Dim intLoop As Integer
        Dim intIdx As Integer = 0
        Dim intEventNo As Integer = -99
        Dim intTarget As Integer
        Dim intError As Integer = 0         '' 0=No error, 1=Y2015 or Yend-2015 is out of area.

        '' Number of lines selected. Line index also.
        intTarget = 1                   '' Because of single selection mode.
        ' MultiSelect is off, so at most one row is selected. intEventNo stays -99 when none is
        ' selected, and then nothing happens.
        If intTarget > 0 AndAlso DataGridView1.SelectedRows.Count > 0 Then
            For intLoop = 0 To intTarget - 1
                intEventNo = DataGridView1.SelectedRows(intLoop).Index
                Exit For                                '' One time.
            Next

        End If

        If intEventNo >= 0 Then
            '' Select header and set row/column pos.
            DataGridView1.Rows(intEventNo).Selected = True      '' Can't select header of datagridview.
            intIdx = 0
            ' This number is used both as the table index and as the event number passed to
            ' DoDeleteSelectedEvent.
            Dim intNo As Integer = CInt(Val(DataGridView1.Rows(intEventNo).Cells(intIdx).Value))   '' Event no.

            '' Check year end or year begin.
            Dim strMsg As String
            strMsg = "指定イベント(No." & intNo.ToString() & ")を削除しますか。"
            Dim intResult2 As Integer = CInt(MsgBox(strMsg, MsgBoxStyle.YesNo, Me.Text))
            If intResult2 = vbYes Then
                Dim intSelectYear As Integer = CInt(Val(cmbYear.Text.Trim))
                If intSelectYear > 2000 Then
                    Dim intIdx2 As Integer = 1                      '' From jun-2015.
                    ' The table is chosen by the year of element 1, the same rule DispEventList
                    ' uses. A year matching neither table is reported as an error.
                    If G_Event(intIdx2).DoRetMyYear() = intSelectYear Then
                        G_Event(intNo).DoDeleteSelectedEvent(intSelectYear, intNo)
                        DoDispGrid_ByComboVal()                     '' Read event inf of year.
                    ElseIf G_EventNextY(intIdx2).DoRetMyYear() = intSelectYear Then
                        G_EventNextY(intNo).DoDeleteSelectedEvent(intSelectYear, intNo)
                        DoDispGrid_ByComboVal()                     '' Read event inf of year.
                    Else
                        intError = 1
                    End If
                Else
                    intError = 1
                End If

                If intError <> 0 Then
                    strMsg = "指定「年」が間違っています。"
                    MsgBox(strMsg, MsgBoxStyle.OkOnly, Me.Text)
                End If
            End If
        End If
    End Sub
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        '' Don't write code.
    End Sub

    Private Sub frmEventList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Loc_OneTimeTimerCnt = 0             '' Initial value.

        KSPCenterForm(Me)                   '' Center of screen.

        ' The grid stays disabled until the hint has finished blinking (tick handler) or there are
        ' no events (DoInitScreen).
        DataGridView1.Enabled = False       '' Prevent of selecting line.
        txtHint1.Visible = True             '' To show.

        DoInitScreen()                      '' Display initial screen.
    End Sub

    Private Sub tmrOneTime_Tick(sender As Object, e As EventArgs) Handles tmrOneTime.Tick
        Loc_OneTimeTimerCnt = Loc_OneTimeTimerCnt + 1       ''  Counter of Onetimer tick.

        If Loc_OneTimeTimerCnt > C_ONETIMETIMER_MAXCNT Then
            tmrOneTime.Enabled = False          '' Disable OneTimeTimer.
            txtHint1.Visible = False            '' Hide message.
            DataGridView1.Enabled = True        '' Enable grid.
        Else
            '' Display/Hide every 500milisecond to show message.
            If txtHint1.Visible = True Then
                txtHint1.Visible = False        '' Hide.
            Else

                txtHint1.Visible = True         '' Show.
            End If
        End If

    End Sub
#End Region
End Class
