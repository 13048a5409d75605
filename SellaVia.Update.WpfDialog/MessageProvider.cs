/*
 * Builds the localized status texts for the update window into a list that callers read by index.
 * Entry 0 embeds the entry assembly's name, and the two version strings are formatted only into
 * entry 1.
 */
using System.Collections.Generic;
using System.Reflection;

namespace SellaVia.Update.WpfDialog
{
    class MessageProvider
    {
        #region Private Variables

        private IList<string> _messages;

        #endregion

        #region Constructors

        public MessageProvider( string oldVersion, string newVersion )
        {
            // Order is what callers rely on: 0 checking, 1 update found, 2 no update, 3 connection
            // error, 4 in progress, 5 cancelled, 6 download link. Every entry is built on each
            // construction, even when only one is read.
            _messages = new List<string>();
            _messages.Add( string.Format( Properties.Resources.CheckForUpdatesMessage, GetAppName() ) );
            _messages.Add( string.Format( Properties.Resources.UpdateFoundMessage, oldVersion, newVersion ) );
            _messages.Add( Properties.Resources.NoUpdateFoundMessage );
            _messages.Add( Properties.Resources.ConnectionErrorMessage );
            _messages.Add( Properties.Resources.UpdateProgressMessage );
            _messages.Add(Properties.Resources.UpdateProgressCanceledMessage);
            _messages.Add(Properties.Resources.DownloadLinkMessage);
        }

        #endregion

        #region Public Properties

        public IList<string> Messages
        {
            get { return _messages; }
            set { _messages = value; }
        }

        #endregion

        #region Private Methods

        /// <summary>
        /// This is the name shown in the prompt message, even when a different application name is
        /// used for the search.
        /// </summary>
        private string GetAppName()
        {
            // Reads the entry assembly directly, so an ApplicationName set on the view model never
            // reaches entry 0.
            return Assembly.GetEntryAssembly().GetName().Name;
        }

        #endregion
    }
}
