using System;
using System.Diagnostics;
using System.IO;
using System.Text;

/// <summary>
/// One part's built .exe, started with mono as a user would: from a fresh folder that holds the
/// input files a test writes, with LANG=C.UTF-8 and typed lines on standard input.
/// </summary>
public class Part
{
    public readonly string Folder = Directory.CreateTempSubdirectory().FullName;
    private readonly string exe;

    public Part(string number)
    {
        var testBin = new DirectoryInfo(AppContext.BaseDirectory);
        var root = testBin.Parent.Parent.Parent.Parent.Parent.FullName;
        var bin = Path.Combine(Directory.GetDirectories(root, number + "_*")[0], "src", "bin", testBin.Parent.Name, "net48");
        exe = Directory.GetFiles(bin, "*.exe")[0];
    }

    public Part Write(string name, params string[] lines)
    {
        File.WriteAllLines(Path.Combine(Folder, name), lines);
        return this;
    }

    /// <summary>Returns what the part printed before it ended, or fails if it runs past the bound.</summary>
    public string Run(params string[] typed)
    {
        var start = new ProcessStartInfo("mono", exe)
        {
            WorkingDirectory = Folder, RedirectStandardInput = true, RedirectStandardOutput = true,
            RedirectStandardError = true, StandardOutputEncoding = Encoding.UTF8,
            StandardInputEncoding = new UTF8Encoding(false),
        };
        start.Environment["LANG"] = "C.UTF-8";
        using var p = Process.Start(start);
        var printed = p.StandardOutput.ReadToEndAsync();
        foreach (var line in typed)
            p.StandardInput.WriteLine(line);
        p.StandardInput.Close();
        if (!p.WaitForExit(30000))
        {
            p.Kill();
            throw new TimeoutException(exe + " still runs after 30 s");
        }
        return printed.Result;
    }
}
