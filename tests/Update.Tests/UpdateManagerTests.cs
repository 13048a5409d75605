/*
 * Each test starts Serve to answer one request from an HttpListener with a fixed update info
 * document, then runs Search. Search builds a ProgramData from a version string, starts an
 * UpdateManager search and waits for SearchCompleted to hand back the result. The serving thread
 * and the test share two events. _requested signals that response bytes were sent, and _release
 * lets a held-open slow response finish. Dispose sets _release and closes the listener, so no
 * serving thread is left blocked.
 */
using System;
using System.IO;
using System.Net;
using System.Text;
using System.Threading;
using SellaVia.Update;
using SellaVia.Update.Contracts;
using Xunit;

namespace Update.Tests
{
    /// <summary>
    /// UpdateManager against an update server on 127.0.0.1 port 80 (it pings the URL's host, so
    /// the URL has no port). The tests share the port, so they form one collection.
    /// </summary>
    [Collection("Port 80")]
    public class UpdateManagerTests : IDisposable
    {
        private const string Url = "http://127.0.0.1/UpdateInfo.xml";
        private const string Link = "https://updates.example/ZendaRoFPA/ZendaRoFPA-1.1.0.0.zip";
        private const string Info =
            "<UpdateInfo><Programs><Program Name=\"ZendaRoFPA\">" +
            "<MajorRelease Number=\"1\" /><MinorRelease Number=\"1\" /><Build Number=\"0\" /><PatchLevel Number=\"0\" />" +
            "<Link Uri=\"" + Link + "\" /></Program></Programs></UpdateInfo>";

        private readonly HttpListener _listener = new HttpListener();
        /// <summary>
        /// Search waits on this before cancelling, so the cancel is sure to come while the slow
        /// response is still open.
        /// </summary>
        private readonly ManualResetEventSlim _requested = new ManualResetEventSlim();
        private readonly ManualResetEventSlim _release = new ManualResetEventSlim();

        public UpdateManagerTests()
        {
            // The downloaded file goes under LocalApplicationData, which Mono takes from XDG_DATA_HOME.
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(Path.GetTempPath(), "Update.Tests"));
            _listener.Prefixes.Add("http://127.0.0.1:80/");
        }

        public void Dispose()
        {
            // Releasing first lets a slow serving thread close its response. Closing the listener
            // then ends a thread still blocked in GetContext.
            _release.Set();
            _listener.Close();
        }

        /// <summary>
        /// Answers one request with the update info; a slow server sends half of it and waits.
        /// </summary>
        private void Serve(bool slow, string info = Info)
        {
            _listener.Start();
            new Thread(() =>
            {
                // Any exception is swallowed, such as GetContext failing when the listener closes
                // before a request came, so the background thread just ends.
                try
                {
                    var response = _listener.GetContext().Response;
                    var body = Encoding.UTF8.GetBytes(info);
                    // The full length is announced even when a slow server writes only half. For a
                    // 300-byte body it writes 150 bytes, and the client keeps waiting for the
                    // other 150.
                    response.ContentLength64 = body.Length;
                    response.OutputStream.Write(body, 0, slow ? body.Length / 2 : body.Length);
                    response.OutputStream.Flush();
                    _requested.Set();
                    if (slow)
                        _release.Wait();
                    response.Close();
                }
                catch (Exception) { }
            }) { IsBackground = true }.Start();
        }

        private IUpdateResult Search(string name, string version, bool cancel = false)
        {
            var manager = new UpdateManager(Url);
            var done = new ManualResetEventSlim();
            IUpdateResult result = null;
            manager.SearchCompleted += r => { result = r; done.Set(); };
            // "1.0" parses with Build and Revision of -1, so ProgramData gets "-1" for both. The
            // 1.0 case expects that still to count as older than 1.1.0.0.
            var v = new Version(version);
            manager.SearchUpdate(new ProgramData
            {
                Name = name,
                MajorRelease = v.Major.ToString(),
                MinorRelease = v.Minor.ToString(),
                Build = v.Build.ToString(),
                Revision = v.Revision.ToString()
            });
            if (cancel)
            {
                Assert.True(_requested.Wait(10000));
                manager.CancelUpdateSearch();
            }
            // The ten-second limit turns a search that never completes into a failed assertion
            // instead of a hung test.
            Assert.True(done.Wait(10000));
            return result;
        }

        [Theory]
        [InlineData("1.0.0.0")]
        [InlineData("1.0")]
        public void OlderVersionFindsTheUpdate(string version)
        {
            Serve(false);
            var result = Search("ZendaRoFPA", version);
            Assert.Equal(UpdateState.Available, result.Status);
            Assert.Equal(Link, result.UpdateLink);
            Assert.Equal("1.1.0.0", result.Version);
        }

        [Theory]
        [InlineData("ZendaRoFPA", "1.1.0.0")]
        [InlineData("OtherProgram", "1.0.0.0")]
        public void SameVersionOrUnlistedProgramFindsNoUpdate(string name, string version)
        {
            Serve(false);
            Assert.Equal(UpdateState.NoUpdateFound, Search(name, version).Status);
        }

        [Fact]
        public void NoServerGivesError()
        {
            // Serve is never called, so nothing listens on port 80 and the search is expected to
            // end in Error.
            Assert.Equal(UpdateState.Error, Search("ZendaRoFPA", "1.0.0.0").Status);
        }

        [Fact]
        public void InfoWithoutLinkGivesError()
        {
            Serve(false, Info.Replace("<Link Uri=\"" + Link + "\" />", ""));
            Assert.Equal(UpdateState.Error, Search("ZendaRoFPA", "1.0.0.0").Status);
        }

        [Fact]
        public void CancelDuringDownloadGivesAborted()
        {
            // A slow server keeps the download unfinished until Dispose, so the cancel in Search
            // always lands mid-download.
            Serve(true);
            Assert.Equal(UpdateState.Aborted, Search("ZendaRoFPA", "1.0.0.0", cancel: true).Status);
        }
    }
}
