/*
 * Runs an update search on a BackgroundWorker thread for the entry application, or for a given
 * name and version, and records the outcome in Status. It raises UpdateSearchCompleted on a
 * captured WPF dispatcher. When an update is found, it asks the user by message box whether to
 * fetch it. Start must be called after construction: it captures the dispatcher, builds the
 * program data, then starts the worker, whose DoWork calls UpdateManager.SearchUpdate, and the
 * manager's SearchCompleted callback drives everything after that. On confirmation, the licence
 * dialog is shown first when no update-info path was given, then the update link is opened and the
 * main window closed.
 */
using System;
using System.Windows;
using System.ComponentModel;
using System.Reflection;
using System.Windows.Threading;
using System.Threading;
using SellaVia.Update.Contracts;

namespace SellaVia.Update.WpfDialog
{
    public class BackgroundUpdateCheck
    {
        /// <summary>
        /// Captured in Start and used to marshal the completion event and the dialogs; if no WPF
        /// Application exists, the dispatcher of the thread that first called Start is kept for
        /// later Starts.
        /// </summary>
        private Dispatcher dispatcher = null;
        /// <summary>
        /// True only when the instance was built with an empty path, and then WarrantyWindow must
        /// be accepted before downloading.
        /// </summary>
        private bool showLicenceInformation = true;
        private Version version;
        private IProgramData data;

        /// <summary>
        /// SearchCompleted is subscribed once here in the constructor, so repeated Start calls
        /// reuse the same handler.
        /// </summary>
        private UpdateManager updateMan;

        /// <summary>
        /// Starts as FoundNoUpdate and is overwritten by each completed search.
        /// </summary>
        public UpdateState Status { get; private set; }


        private BackgroundWorker backgroundWorker;

        public BackgroundUpdateCheck()
            :this("")
        {
        }

        public BackgroundUpdateCheck(String updateInfoFilePath)
        {
            this.Status = UpdateState.FoundNoUpdate;
            // An empty path uses the parameterless UpdateManager and keeps the licence prompt; any
            // other path builds the manager from that path and skips it; a null path throws
            // NullReferenceException here.
            showLicenceInformation = updateInfoFilePath.Equals("");

            if (updateInfoFilePath == "")
                updateMan = new UpdateManager();
            else
                updateMan = new UpdateManager(updateInfoFilePath);

            updateMan.SearchCompleted += new UpdateManager.SearchProgressCompleteHandler(updateMan_SearchCompleted);

            backgroundWorker = new BackgroundWorker();
            backgroundWorker.DoWork += new DoWorkEventHandler(backgroundWorker_DoWork);
        }

        public void Start()
        {
            Start(string.Empty);
        }

        public void Start(String applicationName)
        {
            Start(applicationName, null);
        }

        public void Start(Version version)
        {
            Start(string.Empty, version);
        }

        /// <summary>
        /// A non-empty applicationName overrides the entry assembly name, and a null version falls
        /// back to the entry assembly version; a null applicationName throws at Length.
        /// </summary>
        public void Start(String applicationName, Version version)
        {
            if (Application.Current != null)
            {
                dispatcher = Application.Current.Dispatcher;
            }
            else
            {
                if (dispatcher == null)
                    dispatcher = Dispatcher.CurrentDispatcher;

            }

            string appName = Assembly.GetEntryAssembly().GetName().Name;
            if (applicationName.Length > 0)
                appName = applicationName;

            if (version == null)
                version = Assembly.GetEntryAssembly().GetName().Version;

            this.version = version;

            // Each part is stored as text; a two-part version such as 2.1 has Build and Revision
            // of -1, so they become "-1".
            this.data = new ProgramData()
            {
                Name = appName,
                MajorRelease = version.Major.ToString(),
                MinorRelease = version.Minor.ToString(),
                Build = version.Build.ToString(),
                Revision = version.Revision.ToString()
            };

            // BackgroundWorker throws InvalidOperationException if it is still busy, so Start must
            // not be called again until the previous DoWork has returned.
            backgroundWorker.RunWorkerAsync();
        }

        public event EventHandler UpdateSearchCompleted;

        protected void fireUpdateSearchCompleted()
        {
            if (UpdateSearchCompleted != null)
                UpdateSearchCompleted(this, EventArgs.Empty);
        }

        /// <summary>
        /// The return value is ignored here; the outcome is handled only through the
        /// SearchCompleted callback.
        /// </summary>
        private void backgroundWorker_DoWork(object sender, DoWorkEventArgs e)
        {
            updateMan.SearchUpdate(data);
        }

        private void updateMan_SearchCompleted(IUpdateResult result)
        {
            // Status is set before the event is raised, so handlers that read Status see this
            // result.
            Status = result.Status;

 
            // Invoke blocks until every UpdateSearchCompleted handler has run on the dispatcher
            // thread, and only then is the update prompt shown.
            dispatcher.Invoke((ThreadStart)delegate
            {
                fireUpdateSearchCompleted();
            });

            if (result.Status == UpdateState.FoundUpdate)
            {
                // Makes the resource lookup use the calling thread's culture, so the prompt text
                // matches that thread's language.
                WpfDialog.Properties.Resources.Culture = Thread.CurrentThread.CurrentCulture;
                // OK is the default button, and only OK continues to the licence and download
                // steps.
                if (MessageBox.Show(
                    string.Format(WpfDialog.Properties.Resources.NewerVersionOfX0FoundNNCurrentlyInstalledV, data.Name, version, result.Version),
                    WpfDialog.Properties.Resources.Update,
                    MessageBoxButton.OKCancel,
                    MessageBoxImage.Asterisk,
                    MessageBoxResult.OK) == MessageBoxResult.OK)
                {
                    // The licence window and the main-window close need the dispatcher thread, so
                    // this whole branch is marshalled there.
                    dispatcher.Invoke((ThreadStart)delegate
                    {
                        if (showLicenceInformation)
                        {
                            WarrantyWindow dialog = new WarrantyWindow();
                            if (dialog.ShowDialog() == true)
                            {
                                DownloadFile(result);
                            }
                        }
                        else
                        {
                            DownloadFile(result);
                        }
                    });
                }

            }
        }

        /// <summary>
        /// Returns silently unless the link is an absolute http or https URI, e.g. an ftp or
        /// relative link does nothing. Otherwise it opens the URL through the shell and closes the
        /// main window, which is the WPF one when an Application exists and otherwise the
        /// process's.
        /// </summary>
        private static void DownloadFile(IUpdateResult result)
        {
            Uri link;
            if (!Uri.TryCreate(result.UpdateLink, UriKind.Absolute, out link)
                || (link.Scheme != Uri.UriSchemeHttp && link.Scheme != Uri.UriSchemeHttps))
                return;

            System.Diagnostics.Process.Start(link.AbsoluteUri);

            if (Application.Current != null)
                Application.Current.MainWindow.Close();
            else
                System.Diagnostics.Process.GetCurrentProcess().CloseMainWindow();
        }
    }
}
