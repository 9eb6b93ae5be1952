' The calculator's jobs, each through the form shown as the program shows it. The tables are the
' ones that stubs/RuneData writes next to the test runner.
Public Class RuneGateCalcTests
    ''' <summary>
    ''' Anchored pattern for one result line: groups 1 and 2 are signed X and Z, group 3 an unsigned
    ''' distance, group 4 exactly four uppercase hex digits, so "(40,-80) 距离0摆法：1234" matches while
    ''' a lowercase or five-digit order does not.
    ''' </summary>
    Private Shared ReadOnly ResultLine As New Regex("^\((-?\d+),(-?\d+)\) 距离(\d+)摆法：([0-9A-F]{4})$")

    Private Shared Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        ' The True argument searches nested controls too; the first hit is taken, so an unknown
        ' name throws on the index and a control of another type throws on the cast.
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function Start() As RuneGateCalc
        ' Showing the form raises its Load event, which StartLoadsBothTables relies on to have
        ' filled the tables; each test disposes the form through Using.
        Dim form As New RuneGateCalc()
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Types the target, picks the material (0 秘银, 1 艾德曼) and the count index, and clicks 计算.
    ''' </summary>
    Private Shared Sub Click(ByVal form As RuneGateCalc, ByVal x As String, ByVal z As String, ByVal block As Integer, ByVal count As Integer)
        ' The coordinates are set as strings so that
        ' NonNumericInputShowsTheMessageAndComputesNothing can type text that is not a number.
        Find(Of TextBox)(form, "TextBoxX").Text = x
        Find(Of TextBox)(form, "TextBoxZ").Text = z
        Find(Of ComboBox)(form, "ComboBoxBlock").SelectedIndex = block
        Find(Of ComboBox)(form, "ComboBoxCount").SelectedIndex = count
        ' PerformClick runs the click handler synchronously, so the output controls are final when
        ' Click returns.
        Find(Of Button)(form, "Button1").PerformClick()
    End Sub

    ''' <summary>
    ''' Clicks as above and returns the result lines below the heading: X, Z, distance, rune order.
    ''' </summary>
    Private Shared Function Calculate(ByVal form As RuneGateCalc, ByVal x As Integer, ByVal z As Integer, ByVal block As Integer, ByVal count As Integer) As Match()
        ' The integer coordinates are converted to the string parameters of Click.
        Click(form, x, z, block, count)
        Dim lines = Find(Of RichTextBox)(form, "RichTextBox1").Text.Split(ControlChars.Lf).Select(Function(l) l.TrimEnd(ControlChars.Cr)).Where(Function(l) l <> "").ToArray()
        Assert.Equal("距离目标点最近的坐标依次为：", lines(0))
        Dim result = lines.Skip(1).Select(Function(l) ResultLine.Match(l)).ToArray()
        ' Every line below the heading must match ResultLine, so a malformed line fails here
        ' rather than in a later comparison.
        Assert.All(result, Sub(m) Assert.True(m.Success, m.Value))
        Return result
    End Function

    Private Shared Function Line(ByVal x As Integer, ByVal z As Integer, ByVal distance As Integer, ByVal order As Integer) As String
        ' "X4" pads to four uppercase digits, so order 42 becomes "002A", as ResultLine requires.
        Return "(" & x & "," & z & ") 距离" & distance & "摆法：" & order.ToString("X4")
    End Function

    Private Shared Function Orders(ByVal result As Match()) As Integer()
        ' Group 4 is read as base 16: "ABCD" gives 43981.
        Return result.Select(Function(m) Convert.ToInt32(m.Groups(4).Value, 16)).ToArray()
    End Function

    ''' <summary>
    ''' The n rune orders nearest to (x, z); OrderBy is stable, so ties keep the lowest order first,
    ''' as the form's strict comparisons do.
    ''' </summary>
    Private Shared Function Nearest(ByVal xs() As Integer, ByVal zs() As Integer, ByVal x As Integer, ByVal z As Integer, ByVal n As Integer) As Integer()
        ' Differences are taken in Long and compared as squared distances, which sort like
        ' distances; a point 40 away scores 1600.
        Return Enumerable.Range(0, 65536).OrderBy(Function(i) (CLng(xs(i)) - x) ^ 2 + (CLng(zs(i)) - z) ^ 2).Take(n).ToArray()
    End Function

    <Fact>
    Public Sub StartLoadsBothTables()
        Dim first = IO.File.ReadAllLines(IO.Path.Combine(Application.StartupPath, "runeback.data"))
        Dim hell = IO.File.ReadAllLines(IO.Path.Combine(Application.StartupPath, "runebackhell.data"))
        Using form = Start()
            Assert.Equal("符文门反向计算器v1.1", form.Text)
            ' Columns 0 to 3 of a line are AiX, AiZ, MiX and MiZ; one column is sampled per order,
            ' including the first and last.
            Assert.Equal(CInt(first(&H0).Split(","c)(0)), form.AiX(&H0))
            Assert.Equal(CInt(first(&H1234).Split(","c)(1)), form.AiZ(&H1234))
            Assert.Equal(CInt(first(&HABCD).Split(","c)(2)), form.MiX(&HABCD))
            Assert.Equal(CInt(first(&HFFFF).Split(","c)(3)), form.MiZ(&HFFFF))
            ' After world index 1 is chosen, the Calc arrays must hold the second table's values.
            Find(Of ComboBox)(form, "ComboBoxWorld").SelectedIndex = 1
            Assert.Equal(CInt(hell(&HFFFF).Split(","c)(2)), form.CalcMiX(&HFFFF))
            Assert.Equal(CInt(hell(&H1234).Split(","c)(1)), form.CalcAiZ(&H1234))
        End Using
    End Sub

    <Fact>
    Public Sub CalculateListsTheCountNearestFirst()
        Using form = Start()
            Dim x = form.MiX(&H1234), z = form.MiZ(&H1234)
            ' Every count index takes its own jump into the searches.
            For count = 0 To 7
                ' Count index k gives k + 1 result lines, so 0 to 7 gives 1 to 8 lines.
                Assert.Equal(count + 1, Calculate(form, x, z, 0, count).Length)
            Next
            Dim result = Calculate(form, x, z, 0, 7)
            ' A target exactly on order 1234's point must list that order first with distance 0.
            Assert.Equal(Line(x, z, 0, &H1234), result(0).Value)
            ' All eight orders must match the brute-force ranking, in the same order.
            Assert.Equal(Nearest(form.CalcMiX, form.CalcMiZ, x, z, 8), Orders(result))
            ' The time may carry a seconds part and either decimal separator.
            Assert.Matches("^本次计算耗时:(\d+秒)?\d+([.,]\d+)?毫秒$", Find(Of Label)(form, "Labelshow").Text)
        End Using
    End Sub

    <Fact>
    Public Sub MaterialChoosesItsColumns()
        Using form = Start()
            Dim x = form.AiX(&H2345), z = form.AiZ(&H2345)
            ' Material index 1 searches the Ai columns, so the Ai point of order 2345 is found at
            ' distance 0.
            Assert.Equal(Line(x, z, 0, &H2345), Calculate(form, x, z, 1, 0)(0).Value)
            Dim mi = Nearest(form.CalcMiX, form.CalcMiZ, x, z, 1)(0)
            Assert.Equal(Line(form.MiX(mi), form.MiZ(mi), 0, mi), Calculate(form, x, z, 0, 0)(0).Value)
            ' The nearest Mi order differs from 2345, so the two lookups above are not the same
            ' search.
            Assert.NotEqual(&H2345, mi)
        End Using
    End Sub

    <Fact>
    Public Sub WorldChoosesItsTable()
        Using form = Start()
            Dim world = Find(Of ComboBox)(form, "ComboBoxWorld")
            world.SelectedIndex = 1
            ' With world index 1 the hell points are searched, so a hell point is found at
            ' distance 0.
            Assert.Equal(Line(form.MiHellX(&H3456), form.MiHellZ(&H3456), 0, &H3456), Calculate(form, form.MiHellX(&H3456), form.MiHellZ(&H3456), 0, 0)(0).Value)
            world.SelectedIndex = 0
            Assert.Equal(Line(form.MiX(&H3456), form.MiZ(&H3456), 0, &H3456), Calculate(form, form.MiX(&H3456), form.MiZ(&H3456), 0, 0)(0).Value)
        End Using
    End Sub

    <Fact>
    Public Sub LaterLinesAreTheNextNearestWhen0000Or0001IsAmongThem()
        Using form = Start()
            ' On an order it is the nearest; 25 east of it the table's grid (40 apart) puts its east
            ' neighbour nearer, so the order is the next nearest.
            For Each order In {0, 1}
                For Each dx In {0, 25}
                    Dim x = form.MiX(order) + dx, z = form.MiZ(order)
                    Dim expected = Nearest(form.CalcMiX, form.CalcMiZ, x, z, 6)
                    ' With dx 0 the order is expected(0); with dx 25, 25 \ 25 = 1, so it is
                    ' expected(1).
                    Assert.Equal(order, expected(dx \ 25))
                    ' Count index 5 yields six lines to compare.
                    Assert.Equal(expected, Orders(Calculate(form, x, z, 0, 5)))
                Next
            Next
        End Using
    End Sub

    <Fact>
    Public Sub NonNumericInputShowsTheMessageAndComputesNothing()
        Using form = Start()
            Dim shown = 0
            Dim timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       ' The tick counts any last-opened form that is not the
                                       ' calculator and closes it, so a dialog opened by the click
                                       ' cannot hold the test.
                                       Dim top = Application.OpenForms(Application.OpenForms.Count - 1)
                                       If top IsNot form Then
                                           shown += 1
                                           top.Close()
                                       End If
                                   End Sub
            For Each xz In {New String() {"abc", "0"}, New String() {"0", "abc"}}
                timer.Start()
                Click(form, xz(0), xz(1), 0, 0)
                timer.Stop()
            Next
            ' One dialog per input: the bad X and then the bad Z.
            Assert.Equal(2, shown)
            ' Neither click may write results or change the label's starting text.
            Assert.Equal("", Find(Of RichTextBox)(form, "RichTextBox1").Text)
            Assert.Equal("等待计算", Find(Of Label)(form, "Labelshow").Text)
        End Using
    End Sub
End Class
