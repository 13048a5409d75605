/*
 * Supplies an ordered list of pack-URI paths to image resources inside this assembly, which the
 * update window view model selects by index.
 */
using System.Collections.Generic;

namespace SellaVia.Update.WpfDialog
{
    class ImageSourceProvider
    {
        #region Private Variables

        private IList<string> _updateImageSources;

        #endregion

        #region Constructors

        public ImageSourceProvider()
        {
            // Position is the contract: 0 ok, 1 cancel, 2 placeholder, 3 download. Inserting or
            // reordering entries changes which icon every search state shows.
            _updateImageSources = new List<string>();
            _updateImageSources.Add( @"/SellaVia.Update.WpfDialog;component/Images/Gradient Ok.ico" );
            _updateImageSources.Add( @"/SellaVia.Update.WpfDialog;component/Images/Gradient Cancel.ico" );
            _updateImageSources.Add( @"/SellaVia.Update.WpfDialog;component/Images/dummy.png" );
            _updateImageSources.Add( @"/SellaVia.Update.WpfDialog;component/Images/Download.ico" );
        }

        #endregion

        #region Public Properties

        public IList<string> UpdateImageSources
        {
            get { return _updateImageSources; }
            // Replacing the list keeps the same index lookups, so a new list needs at least four
            // entries in this order.
            set { _updateImageSources = value; }
        }

        #endregion
    }
}
