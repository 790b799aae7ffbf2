/*
 * Checks Exchange.TranslateFile through what it prints. Translate swaps Console.Out for a
 * StringWriter and restores it in finally, so a throwing call cannot leave later output going into
 * the capture.
 */
using System;
using System.IO;
using PowerMILLNCSimulInterfacePlugin.Utils;
using Xunit;

// TranslateFile finds the exchange server by its ProgId (the stand-in in stubs/PSExchange).
public class ExchangeTests
{
    private static string Translate(string input, string output)
    {
        var console = Console.Out;
        var log = new StringWriter();
        Console.SetOut(log);
        try { Exchange.TranslateFile(input, output, "stl"); }
        finally { Console.SetOut(console); }
        return log.ToString();
    }

    [Fact]
    public void TranslateFileWritesTheOutputFile()
    {
        // Referencing the PSExchange type ties this test to the assembly that registers the server
        // TranslateFile looks up.
        GC.KeepAlive(typeof(Stubs.PSExchange.PSExchange));
        string input = Path.GetTempFileName(), output = input + ".out";
        File.WriteAllText(input, "solid part");
        string log = Translate(input, output);
        Assert.Contains("PSExchange translation success: " + output, log);
        Assert.Equal("solid part", File.ReadAllText(output));
        File.Delete(input); File.Delete(output);
    }

    [Fact]
    public void TranslateFileReportsTheServersErrorCode()
    {
        string output = Path.GetTempFileName();
        // A missing input path and an empty one each yield their own error text in the log.
        Assert.Contains("Cant translate from the input format", Translate("/nonexistent/part.dgk", output));
        Assert.Contains("No input file specified", Translate("", output));
    }
}
