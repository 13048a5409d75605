/*
 * Reads the update info XML into a list of ProgramUpdateData, one for each Program element under
 * the root's Programs child. VersionComparer creates a new instance for each comparison, calls
 * Load, then walks Programs.
 */
using System;
using System.Xml;
using System.IO;
using System.Collections.Generic;

namespace SellaVia.Update
{
    internal class UpdateInfoModel
    {
        /// <summary>
        /// Constructor of the class.
        /// </summary>
        public UpdateInfoModel()
        {
            // Starts empty, so a file without a Programs element still yields an empty list that
            // can be iterated.
            Programs = new List<ProgramUpdateData>();
        }

        public List<ProgramUpdateData> Programs { get; set; }

        /// <summary>
        /// Loads the update info from xml and stores it 
        /// in data model internally.
        /// </summary>
        /// <param name="modelSource">Path to the xml file.</param>
        public void Load( string modelSource )
        {
            try
            {
                XmlDocument doc = new XmlDocument();
                // With no resolver, external DTDs and entities referenced by the file are not
                // fetched.
                doc.XmlResolver = null;
                doc.Load( modelSource );

                if( doc.InnerXml.Length > 0 )
                {
                    XmlNode progNodes = doc.DocumentElement.SelectSingleNode( "Programs" );
                    if( progNodes != null )
                    {
                        XmlNodeList progNodeList = progNodes.SelectNodes( "Program" );
                        foreach( XmlNode node in progNodeList )
                        {
                            // Each child element and attribute must be present; a missing one
                            // causes a NullReferenceException that ends Load, leaving the entries
                            // read before it already added. Revision is taken from the PatchLevel
                            // element.
                            ProgramUpdateData prog = new ProgramUpdateData()
                            {
                                Name = node.Attributes[ "Name" ].Value,
                                MajorRelease = node.SelectSingleNode( "MajorRelease" ).Attributes[ "Number" ].Value,
                                MinorRelease = node.SelectSingleNode( "MinorRelease" ).Attributes[ "Number" ].Value,
                                Build = node.SelectSingleNode( "Build" ).Attributes[ "Number" ].Value,
                                Revision = node.SelectSingleNode( "PatchLevel" ).Attributes[ "Number" ].Value,
                                Link = node.SelectSingleNode( "Link" ).Attributes[ "Uri" ].Value
                            };
                            Programs.Add( prog );
                        }
                    }
                }
            }
            catch( Exception )
            {
                // Rethrows unchanged, so VersionComparer and, through it,
                // UpdateManager.CompareVersion see the original exception.
                throw;
            }
        }
    }
}
