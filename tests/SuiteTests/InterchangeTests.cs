/*
 * Tests the BTSInterchange wrapper against the stub submission library, which writes one
 * tab-separated line per accepted document to standard error: handle, channel, document. Output
 * captures standard output or standard error while an action runs, so tests can assert on those
 * lines. Also runs TrackInterchange's Main by reflection and reads a BTSConfig data set, both of
 * which stop on Mono where OleDb is missing.
 */
using System;
using System.IO;
using System.Reflection;
using Microsoft.BizTalk;
using Microsoft.BizTalk.BTSInterchangeLib;
using Xunit;

namespace SuiteTests
{
    public class InterchangeTests
    {
        static BTSInterchange NewInterchange()
        {
            // Every test gets a fresh interchange on channel chTest with empty or zero values for
            // the other settings.
            return new BTSInterchange(BIZTALK_OPENNESS_TYPE.BIZTALK_OPENNESS_TYPE_NOTOPEN, "", "", "", "", "", "chTest", "", "", 0);
        }

        static string Output(Action action, bool error = false)
        {
            // The writer in place before the swap is kept so it can be put back.
            TextWriter saved = error ? Console.Error : Console.Out;
            StringWriter writer = new StringWriter();
            if (error) Console.SetError(writer); else Console.SetOut(writer);
            // The finally restores the console even when the action throws; the exception then
            // leaves Output and the captured text is lost.
            try { action(); }
            finally { if (error) Console.SetError(saved); else Console.SetOut(saved); }
            return writer.ToString();
        }

        [Fact]
        public void Submit_and_SubmitSync_hand_back_handles_and_a_response()
        {
            BTSInterchange bi = NewInterchange();
            // A submit with only the document uses the settings given to the constructor.
            Assert.NotEmpty(bi.Submit("<Order Id=\"7\"/>"));
            string response = null;
            string handle = bi.SubmitSync("<Order Id=\"8\"/>", ref response);
            Assert.Contains(handle, response);
            // The response holds the document as XmlDocument writes it again, with a space before
            // "/>".
            Assert.Contains("<Order Id=\"8\" />", response);
        }

        [Fact]
        public void Only_bSetParams_saves_the_handle()
        {
            BTSInterchange bi = NewInterchange();
            string response = null;
            // The final true saves the handle and this call's channel, file path, envelope and
            // pass-through flag on the object.
            string handle = bi.Submit(BIZTALK_OPENNESS_TYPE.BIZTALK_OPENNESS_TYPE_NOTOPEN, "<a/>", "", "", "", "", "", "chOther", "a.xml", "envA", 1, true);
            Assert.Equal(handle, bi.SubmissionHandle);
            Assert.Equal("chOther|a.xml|envA|1", string.Join("|", bi.ChannelName, bi.FilePath, bi.EnvelopeName, bi.PassThrough));
            // With false, neither the new handle nor chThird replaces the values saved above.
            bi.SubmitSync(BIZTALK_OPENNESS_TYPE.BIZTALK_OPENNESS_TYPE_NOTOPEN, "<b/>", "", "", "", "", "", "chThird", "", "", 0, ref response, false);
            Assert.Equal(handle, bi.SubmissionHandle);
            Assert.Equal("chOther", bi.ChannelName);
        }

        [Fact]
        public void SendAlerts_submits_one_message_per_number()
        {
            string lines = Output(() => NewInterchange().SendAlerts(new[] { "5550001", "5550002" }), error: true);
            // Alerts go out on channel chOpenDest, one TextMsg per number, whatever channel the
            // interchange was built with.
            Assert.Contains("chOpenDest\t<TextMsg><SendTo>5550001</SendTo>", lines);
            Assert.Contains("chOpenDest\t<TextMsg><SendTo>5550002</SendTo>", lines);
            // Two numbers must give exactly two lines on standard error.
            Assert.Equal(2, lines.Split(new[] { '\n' }, StringSplitOptions.RemoveEmptyEntries).Length);
        }

        [Fact]
        public void SendAlerts_wraps_the_error_of_a_null_array()
        {
            var e = Assert.Throws<Exception>(() => Output(() => NewInterchange().SendAlerts(null)));
            // The NullReferenceException for the null array arrives wrapped once in a plain
            // Exception.
            Assert.IsType<NullReferenceException>(e.InnerException);
        }

        [Fact]
        public void TrackInterchange_submits_the_file_or_asks_for_one()
        {
            // Main is found with NonPublic and Static because it is not public.
            MethodInfo main = Assembly.Load("TrackInterchange").GetType("App").GetMethod("Main", BindingFlags.NonPublic | BindingFlags.Static);
            // With no arguments Main prints only this prompt.
            Assert.Equal("Please specify XML document to submit to BizTalk.", Output(() => main.Invoke(null, new object[] { new string[0] })).Trim());
            string output = Output(() => main.Invoke(null, new object[] { new[] { Repo.Instance("CommonPO_Instance.xml") } }));
            // The handle begins with a brace, as the stub formats its Guid with "B".
            Assert.StartsWith("Document submitted. SubmissionID is {", output);
            // Tracking stops where Mono has no OleDb.
            Assert.Contains("OleDb is not implemented.", output);
        }

        [Fact]
        public void Configuration_DataSets_read_the_server_record_sets()
        {
            // The record set cast succeeds; filling the DataSet is where Mono has no OleDb.
            string output = Output(() => Assert.ThrowsAny<Exception>(() => new BTSConfig().DataSetPorts));
            Assert.StartsWith("OleDb is not implemented.", output);
        }
    }
}
