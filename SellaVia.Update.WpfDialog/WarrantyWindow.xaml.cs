/*
 * Code-behind for the licence agreement dialog. It binds a WarrantyWindowViewModel for its texts
 * and closes with DialogResult true on Agree and false on Cancel. Callers test for true before
 * opening a download link.
 */
using System.Windows;
using SellaVia.Update.WpfDialog.ViewModel;

namespace SellaVia.Update.WpfDialog
{
    /// <summary>
    /// Interaction logic for WarrantyWindow.xaml
    /// </summary>
    public partial class WarrantyWindow : Window
    {
        private WarrantyWindowViewModel _viewModel = null;



        public WarrantyWindow()
        {
            InitializeComponent();
            _viewModel = new WarrantyWindowViewModel();

            this.DataContext = _viewModel;
        }

        private void bnCancel_Click(object sender, RoutedEventArgs e)
        {
            // False tells callers the licence was declined, so they skip the download.
            DialogResult = false;
            Close();
        }

        private void bnAgree_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = true;
            Close();
        }
    }
}
