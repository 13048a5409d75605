/*
 * Carries a program's name and its four version parts as strings; VersionComparer parses them with
 * Int32.Parse, so each must hold an integer or the comparison throws.
 */
using SellaVia.Update.Contracts;

namespace SellaVia.Update
{
    public class ProgramData : IProgramData
    {
        public string Name
        {
            get;
            set;
        }

        public string MajorRelease
        {
            get;
            set;
        }

        public string MinorRelease
        {
            get;
            set;
        }

        public string Revision
        {
            get;
            set;
        }

        public string Build
        {
            get;
            set;
        }
    }
}
