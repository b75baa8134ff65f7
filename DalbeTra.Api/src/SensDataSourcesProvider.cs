/*
 * Reads an XML file listing library paths and lazily yields one existing file path per source
 * element. Rooted entries are used as written; others are resolved against the XML file's folder.
 */
using System;
using System.Collections.Generic;

using System.Xml;

namespace DalbeTra.Api
{

    #region "Providers list from file"
    /// <summary>
    /// List library absolute pathfiles from a xml file. Paths must bepointing to existing file.
    /// </summary>
    public partial class SensDataSourcesProvider
    {
        /// <summary>
        /// As an iterator, nothing runs, not even the XML load, until enumeration starts, so errors
        /// surface during the first MoveNext.
        /// </summary>
        IEnumerable<string> GetSourcePaths(string DataXmlPath)
        {
            System.Xml.XmlDocument xDocument;
            try {
                xDocument = new XmlDocument();
                xDocument.Load(DataXmlPath);
            } catch (Exception e) {
                throw new XmlException(string.Concat("Invalid xml file: ", DataXmlPath, ", ", e.Message), e);
            }
            XmlNodeList pNodeList = xDocument.GetElementsByTagName(XML_SOURCE_NODE);
            if (pNodeList is null || pNodeList.Count == 0)
                throw new ArgumentException(string.Concat("No \"SourcePath\" nodes found in file: ", DataXmlPath));

            foreach (XmlNode pNode in pNodeList) {
                string pName;
                if (System.IO.Path.IsPathRooted(pNode.InnerText))
                    pName = pNode.InnerText;
                else {
                    // E.g. C:\lib\data.xml with entry sub\a.dll resolves to C:\lib\sub\a.dll.
                    pName = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(DataXmlPath), pNode.InnerText);
                }
                // Paths yielded before a missing one have already reached the caller when the
                // exception is thrown.
                if (System.IO.File.Exists(pName)) {
                    yield return pName;
                } else {
                    throw new ArgumentException(string.Concat("Library \"", pName, "\" referenced in: ", DataXmlPath, " could not be found."));
                }
            }

        }
    }

    #endregion





}
