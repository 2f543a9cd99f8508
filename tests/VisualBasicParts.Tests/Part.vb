Imports System.IO
Imports System.Text

''' <summary>
''' One part's built .exe, started with mono as a user would: from a fresh folder that holds the
''' input files a test writes, with LANG=C.UTF-8 and typed lines on standard input.
''' </summary>
Public Class Part
    Public ReadOnly Folder As String = Directory.CreateTempSubdirectory().FullName
    Private ReadOnly Exe As String

    Public Sub New(number As String)
        Dim testBin As New DirectoryInfo(AppContext.BaseDirectory)
        Dim root = testBin.Parent.Parent.Parent.Parent.Parent.FullName
        Dim bin = Path.Combine(Directory.GetDirectories(root, number & "_*")(0), "src", "bin", testBin.Parent.Name, "net48")
        Exe = Directory.GetFiles(bin, "*.exe")(0)
    End Sub

    Public Function Write(name As String, ParamArray lines() As String) As Part
        File.WriteAllLines(Path.Combine(Folder, name), lines)
        Return Me
    End Function

    Public Function Read(name As String) As String
        Return File.ReadAllText(Path.Combine(Folder, name))
    End Function

    ''' <summary>Returns what the part printed before it ended, or fails if it runs past the bound.</summary>
    Public Function Run(ParamArray typed() As String) As String
        Dim start As New ProcessStartInfo("mono", Exe) With {
            .WorkingDirectory = Folder, .RedirectStandardInput = True, .RedirectStandardOutput = True,
            .RedirectStandardError = True, .StandardOutputEncoding = Encoding.UTF8,
            .StandardInputEncoding = New UTF8Encoding(False)}
        start.Environment("LANG") = "C.UTF-8"
        Using p = Process.Start(start)
            Dim printed = p.StandardOutput.ReadToEndAsync()
            For Each line In typed
                p.StandardInput.WriteLine(line)
            Next
            p.StandardInput.Close()
            If Not p.WaitForExit(30000) Then
                p.Kill()
                Throw New TimeoutException(Exe & " still runs after 30 s")
            End If
            Return printed.Result
        End Using
    End Function
End Class
