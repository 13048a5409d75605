/*
 * Outcome of an update search: its state and, when an update is available, the newer version text
 * and its link.
 */
using System;
using SellaVia.Update.Contracts;

namespace SellaVia.Update
{
    class UpdateResult : IUpdateResult
    {
        public string UpdateLink
        {
            get;
            set;
        }

        public UpdateState Status
        {
            get;
            set;
        }

        public string Version
        {
            get;
            set;
        }
    }
}
