// Example: a host program for the submission library's calls that no program of the suite makes.
// It submits a file with SubmitSync, prints the handle and the response, then sends an alert to
// each number given after the file.
using System;
using System.IO;
using Microsoft.BizTalk;
using Microsoft.BizTalk.BTSInterchangeLib;

class SubmitExample
{
    static void Main(string[] args)
    {
        if (args.Length == 0)
        {
            Console.WriteLine("usage: SubmitExample file.xml [number ...]");
            return;
        }
        BTSInterchange interchange = new BTSInterchange(BIZTALK_OPENNESS_TYPE.BIZTALK_OPENNESS_TYPE_NOTOPEN, "", "", "", "", "", "chExample", "", "", 0);
        string response = null;
        string handle = interchange.SubmitSync(File.ReadAllText(args[0]), ref response);
        Console.WriteLine("SubmissionID: " + handle);
        Console.WriteLine("Response: " + response);

        string[] numbers = new string[args.Length - 1];
        Array.Copy(args, 1, numbers, 0, numbers.Length);
        interchange.SendAlerts(numbers);
    }
}
