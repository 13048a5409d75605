/*
 * Code-behind for the update dialog. It creates an UpdateWindowViewModel as data context and
 * forwards Update and Cancel clicks to it. OK closes the dialog with a true result, and link
 * clicks go through the licence window before the browser opens. The ShowDialog overloads set
 * version and name on the view model before showing the window modally, so the next search uses
 * them.
 */
using System;
using System.Windows.Controls;
using System.Windows.Navigation;
using System.Windows;

using SellaVia.Update.WpfDialog.ViewModel;
 

namespace SellaVia.Update.WpfDialog
{
    /// <summary>
    /// Interaction logic for UpdateWindow.xaml
    /// </summary>
    public partial class UpdateWindow : Window
    {
        private UpdateWindowViewModel _viewModel = null;


        public UpdateWindow()
        {
            InitializeComponent();

            _viewModel = new UpdateWindowViewModel();

            this.DataContext = _viewModel;
        }

 
        private void bnUpdate_Click( object sender, RoutedEventArgs e )
        {
            _viewModel.SearchUpdate();
        }

        private void bnOK_Click( object sender, RoutedEventArgs e )
        {
            // Setting DialogResult works only when the window was opened with ShowDialog;
            // otherwise WPF throws InvalidOperationException.
            DialogResult = true;
            Close();
        }

        private void bnCancel_Click(object sender, RoutedEventArgs e)
        {
            _viewModel.CancelUpdateSearch();
        }

        private void Hyperlink_RequestNavigate( object sender, RequestNavigateEventArgs e )
        {
            if (!IsWebLink(e.Uri))
            {
                e.Handled = true;
                return;
            }

            WarrantyWindow dialog = new WarrantyWindow();
            if (dialog.ShowDialog() == true)
            {
                System.Diagnostics.Process.Start(new System.Diagnostics.ProcessStartInfo(e.Uri.AbsoluteUri));
            }
            // Handled is set whether or not the licence was accepted, so declining leaves the link
            // unopened.
            e.Handled = true;
        }

        private static bool IsWebLink(Uri uri)
        {
            return uri != null && uri.IsAbsoluteUri
                && (uri.Scheme == Uri.UriSchemeHttp || uri.Scheme == Uri.UriSchemeHttps);
        }

        /// <summary>
        /// Performs preparations for UpdateWindow to check for updates
        /// </summary>
        /// <param name="version">
        /// Set a value of application version that will be compared with remote update info.
        /// If not set, the main assembly version will be used.
        /// </param>
        /// <returns></returns>
        public bool? ShowDialog(Version version)
        {
            // Clears any name left by the two-argument overload; a null version makes the search
            // fall back to the entry assembly version.
            _viewModel.Version = version;
            _viewModel.ApplicationName = string.Empty;
            return base.ShowDialog();
        }


        public bool? ShowDialog(string applicationName, Version version)
        {
            _viewModel.Version = version;
            _viewModel.ApplicationName = applicationName;
            return base.ShowDialog();
        }
    }
}
