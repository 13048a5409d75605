/*
 * Exposes the licence window texts as read-only bindable properties. Each getter reads its
 * resource on every access.
 */
namespace SellaVia.Update.WpfDialog.ViewModel
{
    class WarrantyWindowViewModel
    {
        #region Resource Bindings

        public string WarrantyWindowTitle { get { return Properties.Resources.WarrantyWindowTitle; } }
        public string WarrantyHeader { get { return Properties.Resources.WarrantyHeader; } }
        public string WarrantyText { get { return Properties.Resources.WarrantyText; } }
        public string CancelDescription { get { return Properties.Resources.CancelDescription; } }
        public string AgreeDescription { get { return Properties.Resources.AgreeDescription; } }

        #endregion
    }
}
