/*
 * Each fact starts one numbered part's built program through Part, types the given lines (an empty
 * string is a bare Enter), and checks exact fragments of what it printed. The expected strings
 * therefore have to match the part's spacing, line breaks and number formats character for
 * character.
 */
using System.Linq;
using Xunit;

public class PartsTests
{
    [Fact]
    public void Part004_IntegralsOfOneOverX()
    {
        // The empty line after the typed 4 answers the part's closing wait for Enter.
        var printed = new Part("004").Run("4", "");
        Assert.Contains("Прямоуг. лев.     1.283333", printed);
        Assert.Contains("Прямоуг. прав.    0.950000", printed);
        Assert.Contains("Трапеции          1.116667", printed);
        Assert.Contains("Парабол           1.100000", printed);
        // An odd count's unpaired last panel takes its own parabola.
        Assert.Contains("Парабол           1.099241", new Part("004").Run("5", ""));
    }

    [Fact]
    public void Part006_PermutationParity()
    {
        // The part asks for permutations until input ends; each verdict waits for an Enter.
        var printed = new Part("006").Run("3 1 2", "", "2 1 3", "");
        Assert.Contains(" Четная перестановка\n Введите перестановку:\n Нечетная перестановка", printed);
        // Doubled and trailing spaces are dropped; a line that is not numbers is asked for again.
        var loose = new Part("006").Run("3  1 2 ", "", "3 x 2", "2 1 3", "");
        Assert.Contains(" Четная перестановка\n Введите перестановку:\n Введите целые числа через пробел\n Введите перестановку:\n Нечетная", loose);
    }

    [Fact]
    public void Part008_BracketVerdicts()
    {
        // Each line is followed by the Enter that clears the verdict; the part loops until input ends.
        var lines = new[] { "((a))(b)", "(())", "()(())", "(a)(b)", ")(", "())(()", "abc", "((a)" };
        // SelectMany puts an Enter after each input line, e.g. "(())" then "".
        var printed = new Part("008").Run(lines.SelectMany(line => new[] { line, "" }).ToArray());
        // Only lines starting with a space are kept, so the expected array lists the verdicts in
        // input order.
        var verdicts = printed.Split('\n').Where(line => line.StartsWith(" "));
        var correct = " Расположение скобок корректно";
        var wrong = " Неправильное расположение скобок";
        Assert.Equal(new[] { correct, correct, correct, correct, wrong, wrong, " В строке нет скобок", " Различное количество скобок" }, verdicts);
    }

    [Fact]
    public void Part010_EachRowsSumsStartFromZero()
    {
        // One table for each of ν = 10, 100 and 1000, each ended by an Enter.
        var printed = new Part("010").Run("", "", "", "");
        // The " 100 " prefix matches the first row of each of the three tables but not " 1000 "
        // rows, so index 2 is the ν = 1000 table at T = 100.
        var firstRows = printed.Split('\n').Where(line => line.StartsWith(" 100 ")).ToArray();
        // Expected values: the partition sum is about 0.0008 and the mean energy is 500.0006 cm-1,
        // printed as 5.000006E+002.
        Assert.Equal(" 100   |       0.0008               | 5.000006E+002", firstRows[2]);
    }

    [Fact]
    public void Part015_BubbleSortFromFile()
    {
        var printed = new Part("015").Write("input.txt", "5", "5;3;9;1;7").Run("");
        // The file gives a count, then the values separated by semicolons; the output is the list
        // before and after sorting.
        Assert.Equal("5,3,9,1,7,\n1,3,5,7,9,", printed);
    }

    [Fact]
    public void Part020_VibrationalPartitionSum()
    {
        var printed = new Part("020").Run("");
        Assert.Contains(" 100   |      0.6389  |   8.112653E+001", printed);
    }

    [Fact]
    public void Part021_PascalTriangle()
    {
        var printed = new Part("021").Run("5", "");
        Assert.EndsWith("\n  1 2 1 \n 1 3 3 1 \n1 4 6 4 1 \n", printed);
    }

    [Fact]
    public void Part024_TrapezoidOverS()
    {
        // Lines containing " ,   " are the data rows, and each row is split on commas into
        // numbers.
        var rows = new Part("024").Run("").Split('\n').Where(line => line.Contains(" ,   "))
            .Select(line => line.Split(',').Select(double.Parse).ToArray()).ToArray();
        // From 2.2 to 3.0 in steps of 0.05 makes 16 steps, so 17 rows, and rows[9] is 2.2 + 9·0.05
        // = 2.65.
        Assert.Equal(17, rows.Length);
        Assert.Equal(new[] { 2.2, 2.65, 3.0 }, new[] { rows[0][0], rows[9][0], rows[16][0] });
        Assert.Equal(1.570796, rows[0][1], 6);
        Assert.Equal(1.547267, rows[9][1], 6);
        Assert.Equal(1.397892, rows[16][1], 6);
    }

    [Fact]
    public void Part026_EnthalpyByTrapezoidWithTypedStep()
    {
        var fine = new Part("026").Run("0.1", "");
        Assert.Contains("\n50  2.39171  109.91260\n100  2.46573  231.63661\n", fine);
        Assert.Contains("\n300  2.55271  735.53324\n", fine);
        // A typed step of 50 leaves the second column at T = 50 unchanged but changes the third.
        Assert.Contains("\n50  2.39171  59.79265\n", new Part("026").Run("50", ""));
    }
}
