/*
 * Decides whether a program needs an update by loading the info file through UpdateInfoModel and
 * comparing the caller's version with the listed entry of the same name. Exceptions from loading
 * or parsing are not caught here.
 */
using System;
using SellaVia.Update.Contracts;


namespace SellaVia.Update
{
    internal class VersionComparer
    {
        public IUpdateResult Compare( IProgramData data, string infoFilePath )
        {
            bool isProgramListed = false;
            IUpdateResult result = new UpdateResult();

            var updateInfo = new UpdateInfoModel();
            updateInfo.Load( infoFilePath );

            foreach( ProgramUpdateData program in updateInfo.Programs )
            {
                // The name match is case-sensitive; if the name is listed more than once, each
                // match rewrites Status, so the last entry decides it.
                if( data.Name.Equals( program.Name ) )
                {
                    isProgramListed = true;
                    
                    // Contains the local version of the watched program. A part that the version
                    // leaves out (-1) counts as 0, as a missing number in the updateinfo file does.
                    Version local = new System.Version( Int32.Parse( data.MajorRelease ), 
                                                        Int32.Parse( data.MinorRelease ), 
                                                        Math.Max( 0, Int32.Parse( data.Build ) ), 
                                                        Math.Max( 0, Int32.Parse( data.Revision ) ) );
                    
                    // TryParse leaves 0 on failure, so an empty or non-numeric part in the file
                    // counts as 0.
                    int major, minor, build, revision;
                    Int32.TryParse( program.MajorRelease, out major );
                    Int32.TryParse( program.MinorRelease, out minor );
                    Int32.TryParse( program.Build, out build );
                    Int32.TryParse( program.Revision, out revision );

                    // Contains the version in the updateinfo file.
                    Version current = new System.Version( major, minor, build, revision );

                    if( local.CompareTo( current ) < 0 )
                    {
                        result.Status = UpdateState.Available;
                        result.UpdateLink = program.Link;
                        // Trimming drops the trailing dots left by empty parts, so the example
                        // above shows "2.1.3".
                        result.Version = string.Format( "{0}.{1}.{2}.{3}", program.MajorRelease, program.MinorRelease, program.Build, program.Revision ).TrimEnd(new char[]{'.'});
                    }
                    else
                        result.Status = UpdateState.NoUpdateFound;
                }
            }

            // Without a matching entry, Status would keep its default value.
            if (!isProgramListed)
                result.Status = UpdateState.NoUpdateFound;

            return result;
        }
    }
}
