Imports Xunit

''' <summary>
''' Each test builds a new Part for every independent run, so each run starts in its own empty
''' temporary folder; a Part is reused only where a test reads back a file that its own run wrote.
''' </summary>
Public Class PartsTests
    ' Vapour pressure of water: temperature in °C; pressure in mmHg.
    Private Shared ReadOnly Water As String() = {"5", "20;17.54", "40;55.32", "60;149.38", "80;355.1", "100;760"}

    <Fact>
    Sub Part001_BracketVerdicts()
        ' Each line is followed by the Enter that clears the verdict; the part loops until input ends.
        Dim printed = New Part("001").Run("(a)(b)", "", ")(", "", "abc", "", "((a)", "")
        ' Blank lines and lines starting with the two prompt prefixes are dropped, so the first
        ' four lines left are the verdicts, in the order the four expressions were typed.
        Dim verdicts = printed.Split(vbLf).Where(Function(l) l.Length > 0 AndAlso Not l.StartsWith("Эта") AndAlso Not l.StartsWith("расположения")).Take(4)
        Assert.Equal({"Выражение корректно", "Скобки расположены неправильно", "В выражении нет скобок", "Неравное количество скобок"}, verdicts)
    End Sub

    <Fact>
    Sub Part002_EnthalpyTable()
        ' One empty line is typed, and then standard input closes.
        Dim printed = New Part("002").Run("")
        ' T = 0 prints whole numbers.
        Assert.Contains("         0     0         0  ", printed)
        ' The leading spaces are part of the match, so any change to the column widths or the
        ' decimal places fails these checks.
        Assert.Contains("        50     2.39171   109.91260", printed)
        Assert.Contains("       300     2.55271   735.53324", printed)
    End Sub

    <Fact>
    Sub Part003_EulerKineticsWritesCsv()
        ' The same Part runs the program and then reads output.csv, so both use one folder.
        Dim part As New Part("003")
        Assert.Contains(" 20; 0.770765329856317", part.Run(""))
        Dim rows = part.Read("output.csv").Split(vbLf, StringSplitOptions.RemoveEmptyEntries)
        ' The 51 lines are one line before the data plus 50 data rows for times 10 through 500 in
        ' steps of 10.
        Assert.Equal(51, rows.Length)
        Assert.Equal(" 10" & vbTab & " 0.5", rows(1))
        Assert.Equal("500" & vbTab & " 0.0528513042962346", rows(50))
    End Sub

    <Fact>
    Sub Part005_HeatOfVaporisationIsPositive()
        ' Write returns the same Part, so the input file is in the folder before Run starts the
        ' program.
        Dim printed = New Part("005").Write("Data.txt", Water).Run("")
        Assert.Contains(" Y = -2358.813070 * X + 13.493828", printed)
        Assert.Contains("r = 1.0000", printed)
        Assert.Contains("DHv = 45158.6", printed)
    End Sub

    <Fact>
    Sub Part007_BisectionYield()
        Assert.Contains("было получено 6.70 (CH3)2C6H4", New Part("007").Run(""))
    End Sub

    <Fact>
    Sub Part009_PeriodFoundOrTimeTooShort()
        ' The first two runs differ only in the second typed value, 0 against 0.3, which moves the
        ' period from 4.833 to 4.967.
        Dim found As New Part("009")
        Assert.Contains(" Период колебаний : 4.833", found.Run("0.5", "0", "30", ""))
        Assert.Contains("Period: 4.833", found.Read("output.csv"))
        ' A start that is not a turning point: the period still spans the first and third.
        Assert.Contains(" Период колебаний : 4.967", New Part("009").Run("0.5", "0.3", "30", ""))
        ' A third typed value of 1 in place of 30 puts the error both on the console and in
        ' output.csv.
        Dim tooShort As New Part("009")
        Assert.Contains("!Ошибка!", tooShort.Run("0.5", "0", "1", ""))
        Assert.Contains("!Error! Time interval is not valid", tooShort.Read("output.csv"))
    End Sub

    <Fact>
    Sub Part011_ClausiusClapeyronFit()
        Dim part = New Part("011").Write("data.csv", Water)
        Dim printed = part.Run("")
        Assert.Contains(" Y = -2358.813070 * X + 13.493828", printed)
        Assert.Contains("r = 1.0000", printed)
        Assert.Contains("DHv = 45158.6", printed)
        Assert.StartsWith("   0.00341 5.4420 5.4474 ", part.Read("Dima.csv"))
    End Sub

    <Fact>
    Sub Part012_StepHalvingEndsAtXend()
        ' Run fails past its time bound, as the part did when each step went on from the last.
        Dim rows = New Part("012").Run("").Split(vbLf).Skip(3).Where(Function(l) l.Length > 0).ToArray()
        ' The first column steps by 0.25, giving six rows from 2.75 to 4.00.
        Assert.Equal({"2.75", "3.00", "3.25", "3.50", "3.75", "4.00"}, rows.Select(Function(l) l.Split(" "c, StringSplitOptions.RemoveEmptyEntries)(0)))
        Assert.StartsWith(" 2.75  -0.2452 ", rows(0))
        Assert.StartsWith(" 4.00  -2.3449 ", rows(5))
        ' The last two columns are the step and the count of the finer pass that gave y.
        Assert.EndsWith("9.8e-004    256", rows(0))
        ' In both rows the step times the count is 0.25, the same as the spacing of the x column:
        ' 9.8e-004 × 256 and 3.1e-005 × 8192.
        Assert.EndsWith("3.1e-005    8192", rows(5))
    End Sub

    <Fact>
    Sub Part013_EulerSystem()
        Dim printed = New Part("013").Run("")
        Assert.Contains("0.00            1.0000            1.0000", printed)
        Assert.Contains("0.2   1.1798   1.1787   0.7823   0.7814", printed)
    End Sub

    <Fact>
    Sub Part014_RegressionOfCellSizes()
        ' The leading "5" matches the five rows of four numbers after it.
        Dim part = New Part("014").Write("Input.txt", "5", "10 10 10 1.0", "10 12 12 1.3", "9 9 10 1.4", "10 10 11 1.6", "8 10 10 1.5")
        Dim printed = part.Run("")
        Assert.Contains("Y = 2.21753 * X + 1.00218", printed)
        Assert.Contains("r = 0.8826", printed)
        Assert.Contains(" K = 6.364E-001", printed)
        ' The third value in the first row is the intercept 1.00218 before rounding.
        Assert.StartsWith("0 1 1.00217719324107", part.Read("Output.csv"))
        ' A negative intercept prints its own minus sign in place of " + ".
        Dim falling = New Part("014").Write("Input.txt", "5", "10 10 10 -1.0", "10 12 12 -0.6", "9 9 10 -0.5", "10 10 11 -0.6", "8 10 10 -0.55")
        ' This is the " + " case reversed: the minus sign comes straight from the number, with no
        ' space after it.
        Assert.Contains("Y = 2.16069 * X -0.99865", falling.Run(""))
    End Sub

    <Fact>
    Sub Part016_IntegralsOfOneOverX()
        Dim printed = New Part("016").Run("4", "")
        Assert.Contains("прямоуг.лев.     1.283333", printed)
        Assert.Contains("прямоуг.прав.    0.950000", printed)
        ' The trapezoid value is the mean of the two rectangle values: (1.283333 + 0.95) / 2 =
        ' 1.116667.
        Assert.Contains("трапеций         1.116667", printed)
        Assert.Contains("парабол          1.100000", printed)
        ' An odd count's unpaired last panel takes its own parabola.
        Assert.Contains("парабол          1.099241", New Part("016").Run("5", ""))
    End Sub

    <Fact>
    Sub Part017_BisectionAndNewtonAgree()
        Dim printed = New Part("017").Run("")
        ' The two value columns match to within 0.00001 on each row.
        Assert.Contains("0.5  0.94305  0.94304 ", printed)
        Assert.Contains("1.0  0.90348  0.90349 ", printed)
    End Sub

    <Fact>
    Sub Part018_EulerKineticsFileAndConsole()
        Dim part As New Part("018")
        Dim printed = part.Run("")
        ' The same checks run on the console text and on the file, so both must have the same row
        ' layout and line endings.
        For Each table In {printed, part.Read("output.csv")}
            Assert.Contains("    10; 0.5" & Environment.NewLine, table)
            ' EndsWith means the time 500 row must be the last line in each output.
            Assert.EndsWith("    500; 0.0528513042962346" & Environment.NewLine, table)
        Next
    End Sub

    <Fact>
    Sub Part019_HeatEquationProfile()
        Dim printed = New Part("019").Run("")
        Assert.Contains(" 1.0     5.000", printed)
        Assert.Contains(" 2.8    27.760", printed)
    End Sub

    <Fact>
    Sub Part022_MomentsByTrapezoid()
        Dim printed = New Part("022").Run("")
        Assert.Contains("1  1.00003697125446", printed)
        Assert.Contains("8  0.274565384185005", printed)
    End Sub

    <Fact>
    Sub Part023_ProductReadsBackOrSizesDoNotFit()
        Dim fits = New Part("023").Write("MATRIX.txt", "2;3", "3;2", "1;2;3;", "4;5;6;", "", "1;2;", "3;4;", "5;6;")
        ' Nothing is typed, so standard input closes at once.
        fits.Run()
        Dim product = fits.Read("mult.txt").Split(vbLf).Skip(1).Where(Function(l) l.Trim().Length > 0).
            Select(Function(l) l.Split(";"c, StringSplitOptions.RemoveEmptyEntries).Select(AddressOf Double.Parse))
        ' The expected values are [1 2 3; 4 5 6] × [1 2; 3 4; 5 6], for example 1·1 + 2·3 + 3·5 =
        ' 22 and 4·2 + 5·4 + 6·6 = 64.
        Assert.Equal({New Double() {22, 28}, New Double() {49, 64}}, product)

        ' A 2×2 matrix cannot multiply a 3×2 one, because its 2 columns do not match the other's 3
        ' rows, so the run must print the error and write no mult.txt.
        Dim misfit = New Part("023").Write("MATRIX.txt", "2;2", "3;2", "1;2;", "3;4;", "", "1;2;", "3;4;", "5;6;")
        Assert.Contains("ERROR!!!", misfit.Run())
        Assert.False(IO.File.Exists(IO.Path.Combine(misfit.Folder, "mult.txt")))
    End Sub

    <Fact>
    Sub Part025_EquilibriumByBisection()
        Dim printed = New Part("025").Run("")
        Assert.DoesNotContain("ERROR", printed)
        Assert.Contains(" было получено 0.53% C2H2", printed)
    End Sub
End Class
