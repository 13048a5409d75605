/*
 * Holds the bindable state of the update window. SearchUpdate starts a search, progress arrives
 * through the UpdateManager ProgressChanged event, and ShowSearchResults maps the final status to
 * a message, an icon and an optional link. Each setter raises PropertyChanged only when the value
 * actually changes, so repeated equal assignments cause no UI refresh. Texts and icons are picked
 * by index from MessageProvider and ImageSourceProvider, so those lists' order must stay in step
 * with the indices used here.
 */
using System;
using System.ComponentModel;
using System.Windows;
using System.Reflection;
using SellaVia.Update.Contracts;

namespace SellaVia.Update.WpfDialog.ViewModel
{
    class UpdateWindowViewModel : INotifyPropertyChanged
    {
        #region Private Variables

        /// <summary>
        /// One manager serves the instance's whole lifetime, and both handlers are attached once in
        /// the constructor.
        /// </summary>
        private UpdateManager _updateMan;
        private string _imageSource;
        private int _updateSearchProgress;
        private string _message;
        private string _updateLink;
        private string _updateLinkDescription;
        private Visibility _progressBarVisibility;
        private Version _version;

        #endregion

        #region Constructor

        public UpdateWindowViewModel()
        {
            _updateMan = new UpdateManager();
            _updateMan.ProgressChanged += new UpdateManager.SearchProgressChangedHandler(_updateMan_ProgressChanged);
            _updateMan.SearchCompleted += new UpdateManager.SearchProgressCompleteHandler(_updateMan_SearchCompleted);

            // The window opens with the checking message, the placeholder image and a hidden
            // progress bar.
            _message = new MessageProvider("", "").Messages[0];
            _imageSource = new ImageSourceProvider().UpdateImageSources[2];
            _progressBarVisibility = Visibility.Hidden;
            _version = null;
            _updateLink = "";


        }

        #endregion

        #region Public Properties

        /// <summary>
        /// Name of the Application.  If not set, the name will be determined by referring to the main assembly name.
        /// </summary>
        string applicationName = string.Empty;
        /// <summary>
        /// An empty name makes the search use the entry assembly name; null would throw at Length
        /// in SearchUpdate.
        /// </summary>
        public string ApplicationName
        {
            get
            {
                return applicationName;
            }
            set
            {
                if (applicationName != value)
                {
                    applicationName = value;
                    FirePropertyChanged("ApplicationName");
                }
            }
        }

        /// <summary>
        /// Fed the manager's percent values, set to 100 on completion and reset to 0 after a
        /// cancel.
        /// </summary>
        public int UpdateSearchProgress
        {
            get { return _updateSearchProgress; }
            set 
            {
                if (_updateSearchProgress != value)
                {
                    _updateSearchProgress = value; 
                    FirePropertyChanged("UpdateSearchProgress");   
                }
            }
        }

        public string ImageSource
        {
            get { return _imageSource; }
            set
            {
                if (_imageSource != value)
                {
                    _imageSource = value; 
                    FirePropertyChanged("ImageSource");
                }
            }
        }

        public string Message
        {
            get { return _message; }
            set 
            {
                if (_message != value)
                {
                    _message = value; 
                    FirePropertyChanged("Message");
                }
            }
        }

        public string UpdateLink
        {
            get { return _updateLink; }
            set
            {
                if (_updateLink != value)
                {
                    _updateLink = value;
                    FirePropertyChanged("UpdateLink");
                }
            }
        }

        public string UpdateLinkDescription
        {
            get { return _updateLinkDescription; }
            set
            {
                if (_updateLinkDescription != value)
                {
                    _updateLinkDescription = value;
                    FirePropertyChanged("UpdateLinkDescription");
                }
            }
        }

        public Visibility ProgressbarVisibility
        {
            get { return _progressBarVisibility; }
            set
            {
                if (_progressBarVisibility != value)
                {
                    _progressBarVisibility = value;
                    FirePropertyChanged("ProgressbarVisibility");
                }
            }
        }

        /// <summary>
        /// System.Version overloads != as a value comparison, so assigning an equal version raises
        /// no event; null means fall back to the entry assembly version.
        /// </summary>
        public Version Version
        {
            get { return _version; }
            set
            {
                if (_version != value)
                {
                    _version = value;
                    FirePropertyChanged("Version");
                }
            }
        }

        #region Resource Bindings

        /// <summary>
        /// These getters read the resources on every access, so they follow the resource culture in
        /// effect at binding time.
        /// </summary>
        public string CancelDescription { get { return Properties.Resources.CancelDescription; } }
        public string UpdateDescription { get { return Properties.Resources.UpdateDescription; } }
        public string OkDescription { get { return Properties.Resources.OkDescription; } }
        public string UpdateWindowTitle { get { return Properties.Resources.UpdateWindowTitle; } }

        #endregion

        #endregion

        #region Public Methods

        /// <summary>
        /// Clears the previous link, then shows the placeholder image, the in-progress text and the
        /// progress bar before searching. Only an Error returned directly is displayed here; any
        /// other status is left for the SearchCompleted handler to display.
        /// </summary>
        public void SearchUpdate()
        {
            UpdateLink = "";
            UpdateLinkDescription = "";
            ImageSource = new ImageSourceProvider().UpdateImageSources[2];
            Message = new MessageProvider("", "").Messages[4];

            string appName = Assembly.GetEntryAssembly().GetName().Name;
            if (applicationName.Length > 0)
                appName = applicationName;

            Version version;
            if (_version != null)
                version = _version;
            else
                version = Assembly.GetEntryAssembly().GetName().Version;


            // Example: version 1.2.3 has Revision -1, which is sent as "-1".
            IProgramData data = new ProgramData()
            {
                Name = appName,
                MajorRelease = version.Major.ToString(),
                MinorRelease = version.Minor.ToString(),
                Build = version.Build.ToString(),
                Revision = version.Revision.ToString()
            };

            ProgressbarVisibility = Visibility.Visible;
            var result = _updateMan.SearchUpdate(data);

            if (result.Status == UpdateState.Error)
                ShowSearchResults(result);
        }

        private void ShowSearchResults(IUpdateResult result)
        {
            // Every status hides the progress bar; a status outside these four cases leaves
            // message and image as they were.
            ProgressbarVisibility = Visibility.Hidden;
            switch (result.Status)
            {
                case UpdateState.FoundUpdate:
                    // Uses the same fallback as SearchUpdate, so the shown installed version is
                    // the one the search compared.
                    string oldVersion = (_version ?? Assembly.GetEntryAssembly().GetName().Version).ToString();
                    Message = new MessageProvider(oldVersion, result.Version).Messages[1];
                    ImageSource = new ImageSourceProvider().UpdateImageSources[3];
                    UpdateLink = result.UpdateLink;
                    UpdateLinkDescription = new MessageProvider(oldVersion, result.Version).Messages[6];
                    break;
                case UpdateState.FoundNoUpdate:
                    Message = new MessageProvider("", "").Messages[2];
                    ImageSource = new ImageSourceProvider().UpdateImageSources[0];
                    break;
                case UpdateState.Error:
                    Message = new MessageProvider("", "").Messages[3];
                    ImageSource = new ImageSourceProvider().UpdateImageSources[1];
                    break;
                case UpdateState.CancelUpdateSearch:
                    Message = new MessageProvider("", "").Messages[5];
                    ImageSource = new ImageSourceProvider().UpdateImageSources[1];
                    // Resets the 100 that the completion handler set just before, so a cancelled
                    // search shows an empty bar.
                    UpdateSearchProgress = 0;
                    break;
            } 
        }

        /// <summary>
        /// The cancellation is shown once the manager reports the CancelUpdateSearch status to
        /// ShowSearchResults.
        /// </summary>
        public void CancelUpdateSearch()
        {
            _updateMan.CancelUpdateSearch();
        }

        #endregion

        #region Private Methods

        /// <summary>
        /// The progress is set to 100 before ShowSearchResults, which sets it back to 0 for a
        /// cancelled search.
        /// </summary>
        void _updateMan_SearchCompleted(IUpdateResult result)
        {
            UpdateSearchProgress = 100;

            ShowSearchResults(result);
        }

        void _updateMan_ProgressChanged(int percent)
        {
            // Passed through unchanged; the setter drops repeated values.
            UpdateSearchProgress = percent;
        }

        #endregion

        #region Events

        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Copies nothing; a handler removed between the check and the call is not guarded against.
        /// </summary>
        private void FirePropertyChanged( string propertyName )
        {
            if ( PropertyChanged != null )
                PropertyChanged( this, new PropertyChangedEventArgs( propertyName ) );
        }

        #endregion
    }
}
