''' <summary>
''' Finds the entries of a 65536-entry coordinate table that lie closest to a typed X/Z position. It
''' lists each one with its rounded-down distance and its table index written as four hex digits.
''' Load reads two comma-separated data files into coordinate arrays, one set per world, and copies
''' the first world's set into the Calc working arrays. Changing the world selection later recopies
''' either set into those same arrays. The calculate button reads only the Calc arrays; the block
''' selector picks which coordinate pair to search and the count selector sets how many results to
''' print. A one-shot timer enables the button after loading, and each calculation reports its own
''' elapsed time in a label.
''' </summary>
Public Class RuneGateCalc
    ''' <summary>
    ''' Raw lines of the two data files, kept after Load has parsed them; line i describes table
    ''' entry i.
    ''' </summary>
    Public strData(), strHell() As String
    ''' <summary>
    ''' Each array has 65536 slots, one per entry index 0 to FFFF. The arrays without Hell are
    ''' filled from the first file and those with Hell from the second. The Calc arrays are the
    ''' working copy Button1 searches, refilled from one world's set whenever the world selection
    ''' changes.
    ''' </summary>
    Public MiX(65535), MiZ(65535), AiX(65535), AiZ(65535), MiHellX(65535), MiHellZ(65535), AiHellX(65535), AiHellZ(65535), CalcMiX(65535), CalcMiZ(65535), CalcAiX(65535), CalcAiZ(65535) As Integer

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Positions 2 to 7 start at -1, so exclusion tests against searches that were jumped over
        ' match no real index. Position 1 keeps the default 0, which agrees with the first search
        ' starting from entry 0.
        Dim tmpMin1Pos, tmpMin2Pos, tmpMin3Pos, tmpMin4Pos, tmpMin5Pos, tmpMin6Pos, tmpMin7Pos, tmpMin8Pos As Long
        tmpMin2Pos = -1 : tmpMin3Pos = -1 : tmpMin4Pos = -1 : tmpMin5Pos = -1 : tmpMin6Pos = -1 : tmpMin7Pos = -1
        If Not IsNumeric(TextBoxX.Text) Then
            MsgBox("输入的坐标不是数字，计算将不会继续!")
            Exit Sub
        End If
        If Not IsNumeric(TextBoxZ.Text) Then
            MsgBox("输入的坐标不是数字，计算将不会继续!")
            Exit Sub
        End If
        ' Start time for the elapsed-time label written at Finish.
        Dim DtTmStart As DateTime = Now
        ' Inputs stay disabled until Finish; every path past the numeric checks that does not
        ' throw reaches Finish.
        Button1.Enabled = False
        ComboBoxBlock.Enabled = False
        TextBoxX.Enabled = False
        TextBoxZ.Enabled = False
        RichTextBox1.Enabled = False

        RichTextBox1.Clear()

        Dim strX, strZ, strOrder As String
        Dim longCalc(65535), tmpMin1, tmpMin2, tmpMin3, tmpMin4, tmpMin5, tmpMin6, tmpMin7, tmpMin8 As Long

        Dim cmpX, cmpZ As Integer
        cmpX = TextBoxX.Text
        cmpZ = TextBoxZ.Text
        ' Block index 1 searches the Ai coordinate pair; any other index searches the Mi pair. The
        ' same test picks the pair printed for each result.
        If ComboBoxBlock.SelectedIndex = 1 Then
            For i = 0 To 65535
                ' Squared distance only; ranking by it gives the same order as true distance
                ' without a square root per entry. Target (0,0) and entry (3,4) give 25.
                longCalc(i) = (CalcAiX(i) - cmpX) ^ 2 + (CalcAiZ(i) - cmpZ) ^ 2
            Next
        Else
            For i = 0 To 65535
                longCalc(i) = (CalcMiX(i) - cmpX) ^ 2 + (CalcMiZ(i) - cmpZ) ^ 2
            Next
        End If

        RichTextBox1.AppendText("距离目标点最近的坐标依次为：" + vbCrLf)

        ' The strict comparison keeps the lowest index among equal distances.
        tmpMin1 = longCalc(0)
        For i = 1 To 65535
            If tmpMin1 > longCalc(i) Then
                tmpMin1 = longCalc(i)
                tmpMin1Pos = i
            End If
        Next
        If ComboBoxBlock.SelectedIndex = 1 Then
            strX = CalcAiX(tmpMin1Pos)
            strZ = CalcAiZ(tmpMin1Pos)
        Else
            strX = CalcMiX(tmpMin1Pos)
            strZ = CalcMiZ(tmpMin1Pos)
        End If

        ' The entry index itself is the printed arrangement code, padded to four hex digits: index
        ' 255 gives FF, then 00FF. The largest index, 65535, is FFFF, so no code exceeds four
        ' digits.
        strOrder = Hex(tmpMin1Pos)
        If Len(strOrder) < 4 Then
            For i = 1 To 4 - Len(Hex(tmpMin1Pos))
                strOrder = "0" + strOrder
            Next
        End If
        ' The distance shown is the square root rounded down: a squared distance of 30 prints 5.
        RichTextBox1.AppendText("(" & strX & "," & strZ & ") 距离" & Int(longCalc(tmpMin1Pos) ^ 0.5) & "摆法：" & strOrder & vbCrLf)

        ' Shows SelectedIndex + 1 results by jumping to the search that leaves exactly that many
        ' still to run. Index 0 jumps straight to the end, index 1 runs only the last search, and
        ' index 7 falls through and runs all eight.
        Select Case ComboBoxCount.SelectedIndex
            Case 0
                GoTo Finish
            Case 1
                GoTo Search8
            Case 2
                GoTo Search7
            Case 3
                GoTo Search6
            Case 4
                GoTo Search5
            Case 5
                GoTo Search4
            Case 6
                GoTo Search3
        End Select

        ' Every later search scans from index 0, from a running minimum that every entry beats, so
        ' it always takes the nearest index that is not yet printed. Positions of searches that were
        ' jumped over stay at -1, so excluding them never removes a real candidate.
        tmpMin2 = Long.MaxValue
        For i = 0 To 65535
            If tmpMin2 > longCalc(i) Then
                ' The exclusion is checked only for entries that would lower the minimum, so an
                ' already printed entry is passed over rather than taken.
                If i = tmpMin1Pos Then
                    GoTo Skip2
                End If
                tmpMin2 = longCalc(i)
                tmpMin2Pos = i
            End If
Skip2:
        Next
        If ComboBoxBlock.SelectedIndex = 1 Then
            strX = CalcAiX(tmpMin2Pos)
            strZ = CalcAiZ(tmpMin2Pos)
        Else
            strX = CalcMiX(tmpMin2Pos)
            strZ = CalcMiZ(tmpMin2Pos)
        End If

        strOrder = Hex(tmpMin2Pos)
        If Len(strOrder) < 4 Then
            For i = 1 To 4 - Len(Hex(tmpMin2Pos))
                strOrder = "0" + strOrder
            Next
        End If
        RichTextBox1.AppendText("(" & strX & "," & strZ & ") 距离" & Int(longCalc(tmpMin2Pos) ^ 0.5) & "摆法：" & strOrder & vbCrLf)
' Search3 to Search8 repeat the same scan, each excluding every position printed before it.
' Results therefore come out in increasing distance, with ties in index order.
Search3:
        tmpMin3 = Long.MaxValue
        For i = 0 To 65535
            If tmpMin3 > longCalc(i) Then
                If i = tmpMin1Pos Or i = tmpMin2Pos Then
                    GoTo Skip3
                End If
                tmpMin3 = longCalc(i)
                tmpMin3Pos = i
            End If
Skip3:
        Next
        If ComboBoxBlock.SelectedIndex = 1 Then
            strX = CalcAiX(tmpMin3Pos)
            strZ = CalcAiZ(tmpMin3Pos)
        Else
            strX = CalcMiX(tmpMin3Pos)
            strZ = CalcMiZ(tmpMin3Pos)
        End If

        strOrder = Hex(tmpMin3Pos)
        If Len(strOrder) < 4 Then
            For i = 1 To 4 - Len(Hex(tmpMin3Pos))
                strOrder = "0" + strOrder
            Next
        End If
        RichTextBox1.AppendText("(" & strX & "," & strZ & ") 距离" & Int(longCalc(tmpMin3Pos) ^ 0.5) & "摆法：" & strOrder & vbCrLf)

Search4:
        tmpMin4 = Long.MaxValue
        For i = 0 To 65535
            If tmpMin4 > longCalc(i) Then
                If i = tmpMin1Pos Or i = tmpMin2Pos Or i = tmpMin3Pos Then
                    GoTo Skip4
                End If
                tmpMin4 = longCalc(i)
                tmpMin4Pos = i
            End If
Skip4:
        Next
        If ComboBoxBlock.SelectedIndex = 1 Then
            strX = CalcAiX(tmpMin4Pos)
            strZ = CalcAiZ(tmpMin4Pos)
        Else
            strX = CalcMiX(tmpMin4Pos)
            strZ = CalcMiZ(tmpMin4Pos)
        End If

        strOrder = Hex(tmpMin4Pos)
        If Len(strOrder) < 4 Then
            For i = 1 To 4 - Len(Hex(tmpMin4Pos))
                strOrder = "0" + strOrder
            Next
        End If
        RichTextBox1.AppendText("(" & strX & "," & strZ & ") 距离" & Int(longCalc(tmpMin4Pos) ^ 0.5) & "摆法：" & strOrder & vbCrLf)
Search5:
        tmpMin5 = Long.MaxValue
        For i = 0 To 65535
            If tmpMin5 > longCalc(i) Then
                If i = tmpMin1Pos Or i = tmpMin2Pos Or i = tmpMin3Pos Or i = tmpMin4Pos Then
                    GoTo Skip5
                End If
                tmpMin5 = longCalc(i)
                tmpMin5Pos = i
            End If
Skip5:
        Next
        If ComboBoxBlock.SelectedIndex = 1 Then
            strX = CalcAiX(tmpMin5Pos)
            strZ = CalcAiZ(tmpMin5Pos)
        Else
            strX = CalcMiX(tmpMin5Pos)
            strZ = CalcMiZ(tmpMin5Pos)
        End If

        strOrder = Hex(tmpMin5Pos)
        If Len(strOrder) < 4 Then
            For i = 1 To 4 - Len(Hex(tmpMin5Pos))
                strOrder = "0" + strOrder
            Next
        End If
        RichTextBox1.AppendText("(" & strX & "," & strZ & ") 距离" & Int(longCalc(tmpMin5Pos) ^ 0.5) & "摆法：" & strOrder & vbCrLf)

Search6:
        tmpMin6 = Long.MaxValue
        For i = 0 To 65535
            If tmpMin6 > longCalc(i) Then
                If i = tmpMin1Pos Or i = tmpMin2Pos Or i = tmpMin3Pos Or i = tmpMin4Pos Or i = tmpMin5Pos Then
                    GoTo Skip6
                End If
                tmpMin6 = longCalc(i)
                tmpMin6Pos = i
            End If
Skip6:
        Next
        If ComboBoxBlock.SelectedIndex = 1 Then
            strX = CalcAiX(tmpMin6Pos)
            strZ = CalcAiZ(tmpMin6Pos)
        Else
            strX = CalcMiX(tmpMin6Pos)
            strZ = CalcMiZ(tmpMin6Pos)
        End If

        strOrder = Hex(tmpMin6Pos)
        If Len(strOrder) < 4 Then
            For i = 1 To 4 - Len(Hex(tmpMin6Pos))
                strOrder = "0" + strOrder
            Next
        End If
        RichTextBox1.AppendText("(" & strX & "," & strZ & ") 距离" & Int(longCalc(tmpMin6Pos) ^ 0.5) & "摆法：" & strOrder & vbCrLf)
Search7:
        tmpMin7 = Long.MaxValue
        For i = 0 To 65535
            If tmpMin7 > longCalc(i) Then
                If i = tmpMin1Pos Or i = tmpMin2Pos Or i = tmpMin3Pos Or i = tmpMin4Pos Or i = tmpMin5Pos Or i = tmpMin6Pos Then
                    GoTo Skip7
                End If
                tmpMin7 = longCalc(i)
                tmpMin7Pos = i
            End If
Skip7:
        Next
        If ComboBoxBlock.SelectedIndex = 1 Then
            strX = CalcAiX(tmpMin7Pos)
            strZ = CalcAiZ(tmpMin7Pos)
        Else
            strX = CalcMiX(tmpMin7Pos)
            strZ = CalcMiZ(tmpMin7Pos)
        End If

        strOrder = Hex(tmpMin7Pos)
        If Len(strOrder) < 4 Then
            For i = 1 To 4 - Len(Hex(tmpMin7Pos))
                strOrder = "0" + strOrder
            Next
        End If
        RichTextBox1.AppendText("(" & strX & "," & strZ & ") 距离" & Int(longCalc(tmpMin7Pos) ^ 0.5) & "摆法：" & strOrder & vbCrLf)
Search8:
        tmpMin8 = Long.MaxValue
        For i = 0 To 65535
            If tmpMin8 > longCalc(i) Then
                ' The last search excludes all seven earlier positions; its own position is never
                ' used as an exclusion.
                If i = tmpMin1Pos Or i = tmpMin2Pos Or i = tmpMin3Pos Or i = tmpMin4Pos Or i = tmpMin5Pos Or i = tmpMin6Pos Or i = tmpMin7Pos Then
                    GoTo Skip8
                End If
                tmpMin8 = longCalc(i)
                tmpMin8Pos = i
            End If
Skip8:
        Next
        If ComboBoxBlock.SelectedIndex = 1 Then
            strX = CalcAiX(tmpMin8Pos)
            strZ = CalcAiZ(tmpMin8Pos)

        Else
            strX = CalcMiX(tmpMin8Pos)
            strZ = CalcMiZ(tmpMin8Pos)
        End If

        strOrder = Hex(tmpMin8Pos)
        If Len(strOrder) < 4 Then
            For i = 1 To 4 - Len(Hex(tmpMin8Pos))
                strOrder = "0" + strOrder
            Next
        End If
        RichTextBox1.AppendText("(" & strX & "," & strZ & ") 距离" & Int(longCalc(tmpMin8Pos) ^ 0.5) & "摆法：" & strOrder & vbCrLf)


' All jump targets and the fall-through end here, so the controls disabled at the start are turned
' back on whichever count was chosen.
Finish:
        Button1.Enabled = True
        ComboBoxBlock.Enabled = True
        TextBoxX.Enabled = True
        TextBoxZ.Enabled = True
        RichTextBox1.Enabled = True
        Dim DtTmEnd As DateTime = Now
        Dim SpTm As TimeSpan = DtTmEnd - DtTmStart
        Dim strTime, strHH, strMM, strSS, strMS As String

        ' Always laid out as hh:mm:ss.fffffff, even when the fraction is zero. Characters 10-13 are
        ' ten-thousandths of a second, so "00:00:01.2345678" reports 1秒234.5毫秒.
        strTime = SpTm.ToString("hh\:mm\:ss\.fffffff")
        strHH = Mid(strTime, 1, 2)
        strMM = Mid(strTime, 4, 2)
        strSS = Mid(strTime, 7, 2)
        strMS = Mid(strTime, 10, 4)
        ' Zero hours, minutes or seconds are dropped from the label, but the millisecond part is
        ' always shown.
        If strHH = "00" Then
            strHH = ""
        Else
            strHH = strHH + "时"
        End If
        If strMM = "00" Then
            strMM = ""
        Else
            strMM = strMM + "分"
        End If
        If strSS = "00" Then
            strSS = ""
        Else
            strSS = strSS + "秒"
        End If
        ' Four digits of ten-thousandths divided by ten give milliseconds with one decimal place;
        ' a zero fraction still prints as 0毫秒.
        strMS = (CInt(strMS) / 10) & "毫秒"
        Labelshow.Text = "本次计算耗时:" + strHH + strMM + strSS + strMS
    End Sub

    Private Sub RuneGateCalc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Starts the one-shot timer whose tick enables Button1.
        Timer1.Enabled = True
        ComboBoxBlock.SelectedIndex = 0
        ' Setting the world index here may raise its change handler before the files are read. The
        ' loop below fills the Calc arrays from the first file afterwards either way.
        ComboBoxWorld.SelectedIndex = 0
        ComboBoxCount.SelectedIndex = 5
        ' Both files are read from the application folder. Each must have at least 65536 lines of
        ' at least four comma-separated integers, with line i feeding index i.
        strData = IO.File.ReadAllLines(Application.StartupPath + "/runeback.data")
        strHell = IO.File.ReadAllLines(Application.StartupPath + "/runebackhell.data")
        Dim strCalc(3), strCalcHell(3) As String
        For i = 0 To 65535
            strCalc = strData(i).Split(","c)
            ' Fields 0 and 1 go to the Ai pair and fields 2 and 3 to the Mi pair; the second file
            ' uses the same layout.
            AiX(i) = strCalc(0)
            AiZ(i) = strCalc(1)
            MiX(i) = strCalc(2)
            MiZ(i) = strCalc(3)

            ' The working arrays start as the first world's values, matching world index 0 set
            ' above.
            CalcMiX(i) = MiX(i)
            CalcMiZ(i) = MiZ(i)
            CalcAiX(i) = AiX(i)
            CalcAiZ(i) = AiZ(i)
            ' Lets the form process pending messages during the long load.
            Application.DoEvents()
        Next
        For i = 0 To 65535
            strCalcHell = strHell(i).Split(","c)
            AiHellX(i) = strCalcHell(0)
            AiHellZ(i) = strCalcHell(1)
            MiHellX(i) = strCalcHell(2)
            MiHellZ(i) = strCalcHell(3)
            Application.DoEvents()
        Next
    End Sub

    Private Sub LabelSite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelSite.Click
        ' Hands the address to the shell, which opens it with the system's default handler.
        System.Diagnostics.Process.Start("http://calcsite.example")
    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Runs once: the timer switches itself off before enabling the calculate button.
        Timer1.Enabled = False
        Button1.Enabled = True
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strNumber As String = -5000
        Dim intNumber As Integer
        intNumber = strNumber
    End Sub

    Private Sub ComboBoxWorld_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxWorld.SelectedIndexChanged
        ' Button1 reads only the Calc arrays, so copying a world's set in here changes which
        ' coordinates later searches use. Index 0 selects the first file's data, and any other
        ' index selects the second file's.
        If ComboBoxWorld.SelectedIndex = 0 Then
            For i = 0 To 65535
                CalcMiX(i) = MiX(i)
                CalcMiZ(i) = MiZ(i)
                CalcAiX(i) = AiX(i)
                CalcAiZ(i) = AiZ(i)
            Next
        Else
            For i = 0 To 65535
                CalcMiX(i) = MiHellX(i)
                CalcMiZ(i) = MiHellZ(i)
                CalcAiX(i) = AiHellX(i)
                CalcAiZ(i) = AiHellZ(i)
            Next
        End If
    End Sub


End Class
