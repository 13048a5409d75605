/*
 * One program entry read from the update info file by UpdateInfoModel.Load, with the same version
 * parts as the local data plus the download link.
 */
using SellaVia.Update.Contracts;

namespace SellaVia.Update
{
    class ProgramUpdateData : IProgramData
    {
        public string Name
        {
            get; set;
        }

        public string MajorRelease
        {
            get; set;
        }

        public string MinorRelease
        {
            get; set;
        }

        public string Revision
        {
            get; set;
        }

        public string Build
        {
            get; set;
        }

        public string Link
        {
            get; set;
        }
    }
}
