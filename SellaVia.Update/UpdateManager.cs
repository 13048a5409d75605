using System;
using System.Net;
using System.IO;
using SellaVia.Update.Contracts;
using System.Net.NetworkInformation;

namespace SellaVia.Update
{
    public class UpdateManager
    {
        #region Member

        /// <summary>
        /// Update info file of the update server.
        /// </summary>
        private const string UPDATEINFOFILEPATH = "ftp://updates.example/ftp/product-updates/InfoFiles/UpdateInfo.xml";
        
        /// <summary>
        /// Contains the user name to access the update server.
        /// </summary>
        private const string UserName = "<USERNAME>";

        /// <summary>
        /// Contains the password to access the update server.
        /// </summary>
        private const string Password = "<PASSWORD>";

        private Uri _updateInfoFileUri = null;
        private WebClient _webClient = null;

        private string _localFileName = "";

        private IUpdateResult _updateResult = null;
        private IProgramData _programData = null;

        #endregion

        #region C'tors

        public UpdateManager()
            : this( UpdateManager.UPDATEINFOFILEPATH )
        {
        }

        public UpdateManager( string updateInfoFilePath )
        {
            _localFileName = string.Format( "{0}\\UpdateManager\\Updates\\UpdateInfo.xml", Environment.GetFolderPath( Environment.SpecialFolder.LocalApplicationData ) );
            
            _updateInfoFileUri = new Uri( updateInfoFilePath );
            _webClient = new WebClient();

            if( updateInfoFilePath == UPDATEINFOFILEPATH )
            {
                _webClient.UseDefaultCredentials = true;
                _webClient.Credentials = new NetworkCredential( UserName, Password );
            }

            _webClient.DownloadProgressChanged += new DownloadProgressChangedEventHandler( _webClient_DownloadProgressChanged );
            _webClient.DownloadFileCompleted += new System.ComponentModel.AsyncCompletedEventHandler( _webClient_DownloadFileCompleted );

            _updateResult = new UpdateResult();
        }

        #endregion

        #region Events + Delegates

        public event SearchProgressChangedHandler ProgressChanged;
        public delegate void SearchProgressChangedHandler( int percent );

        public event SearchProgressCompleteHandler SearchCompleted;
        public delegate void SearchProgressCompleteHandler( IUpdateResult result );

        #endregion

        /// <summary>
        /// Search for an update.
        /// Depending on the progress the ProgressChanged event, or on completion the 
        /// SearchCompleted event will be fired.
        /// </summary>
        public IUpdateResult SearchUpdate( IProgramData data )
        {
            _programData = data;
            
            if( ConnectUpdateServer() )
                GetUpdateInfo();
            
            return _updateResult;
        }

        /// <summary>
        /// Aborts the update search.
        /// </summary>
        public void CancelUpdateSearch()
        {
            if( _updateResult.Status == UpdateState.Searching )
                _webClient.CancelAsync();
        }

        /// <summary>
        /// Compares the program data with the information in the update info file.
        /// </summary>
        private void CompareVersion()
        {
            var compare = new VersionComparer();
            try
            {
                _updateResult = compare.Compare( _programData, _localFileName );
            }
            catch( Exception )
            {
                _updateResult.Status = UpdateState.Error;
            }
        }

        /// <summary>
        /// Downloads the update information file.
        /// </summary>
        private void GetUpdateInfo()
        {
            if( !Directory.Exists( Path.GetDirectoryName( _localFileName ) ) )
                Directory.CreateDirectory( Path.GetDirectoryName( _localFileName ) );

            try
            {
                // Set first: a fast download can complete, and hand on its result, before
                // DownloadFileAsync returns.
                _updateResult.Status = UpdateState.Searching;
                _webClient.DownloadFileAsync( _updateInfoFileUri, _localFileName );
            }
            catch( Exception )
            {
                _updateResult.Status = UpdateState.Error;
                fireSearchCompleted( _updateResult );
            }
        }

        /// <summary>
        /// Checks wether the updateinfofile exists and is not empty.
        /// </summary>
        /// <returns></returns>
        private bool FileSizeNotNull()
        {
            if( File.Exists( _localFileName ) )
            {
                var fi = new FileInfo( _localFileName );
                return fi.Length > 0;
            }

            return false;
        }

        /// <summary>
        /// Checks if a ping can be send to the update server.
        /// </summary>
        /// <returns></returns>
        private bool ConnectUpdateServer()
        {
            Ping ping = new Ping();
            try
            {
                PingReply reply = ping.Send( _updateInfoFileUri.Authority );
                if( reply.Status.Equals( IPStatus.TimedOut ) )
                    throw new Exception();
            }
            catch( Exception )
            {
                _updateResult.Status = UpdateState.Error;
                fireSearchCompleted( _updateResult );
                return false;
            }
            finally
            {
                ping.Dispose();
            }

            return true;
        }

        /// <summary>
        /// Callback function for Completed event if the updateinfofile has been downloaded.
        /// </summary>
        private void _webClient_DownloadFileCompleted( object sender, System.ComponentModel.AsyncCompletedEventArgs e )
        {
            if( e.Cancelled )
                _updateResult.Status = UpdateState.Aborted;
            else
            {
                if( e.Error != null )
                    _updateResult.Status = UpdateState.Error;
                else
                {
                    if( !FileSizeNotNull() )
                        _updateResult.Status = UpdateState.Error;
                    else
                        CompareVersion();
                }
            }
            fireSearchCompleted( _updateResult );
        }

        /// <summary>
        /// Callback function for ProgressChanged event to indicate the download progress if 
        /// the updateinfofile has been downloaded.;
        /// </summary>
        private void _webClient_DownloadProgressChanged( object sender, DownloadProgressChangedEventArgs e )
        {
            if( ProgressChanged != null )
                ProgressChanged( e.ProgressPercentage );
        }

        protected void fireSearchCompleted( IUpdateResult result )
        {
            if( SearchCompleted != null )
                SearchCompleted( _updateResult );
        }
    }
}
