/*
 * Keeps the licence values in a small XML file in the user's local application data folder, as
 * child elements under a named parent element. Each read or write first maps the caller's logical
 * field name to the stored element name with ConvertiNomeNodo. It creates the file with empty
 * fields if it is missing, then matches children by name ignoring case. Errors appear in a message
 * box instead of being thrown, so callers get an empty string or an unchanged file.
 */
using System;
using System.IO;
using System.Management;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Runtime.CompilerServices;

namespace Licenza2026
{
    /// <summary>
    /// Stores and reads the licence fields in an XML file under the user's local app data folder,
    /// in the ZallaFen subfolder.
    /// </summary>
    internal static class basModulo
    {
        /// <summary>
        /// Scans every element with the parent tag name, so if several exist, the last matching
        /// child wins. An unknown logical name maps to an empty string and matches no child, giving
        /// an empty result.
        /// </summary>
        public static string LeggiDatoXml(string NomeNodoPadre, string NomeNodo)
        {
            string percorso = Path.Combine(
                Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "ZallaFen\\");
            string vret = "";
            NomeNodo = ConvertiNomeNodo(NomeNodo);
            try
            {
                // If creating the file fails, the Load below throws and the catch returns an empty
                // string.
                if (!File.Exists(percorso + "backupts2026.xml"))
                    CreaFileXmlLicenza();
                System.Xml.XmlDocument xmlDoc = new System.Xml.XmlDocument();
                xmlDoc.Load(percorso + "backupts2026.xml");
                System.Xml.XmlNode nodoTemp;
                System.Xml.XmlNodeList childs;
                childs = xmlDoc.GetElementsByTagName(NomeNodoPadre);
                int i;
                {
                    int TO = childs.Count - 1;
                    for (i = 0; i <= TO; i++)
                    {
                        nodoTemp = childs.Item(i);
                        foreach (System.Xml.XmlNode n in nodoTemp.ChildNodes)
                        {
                            if (Strings.UCase(n.Name) == Strings.UCase(NomeNodo))
                                vret = n.InnerText;
                        }
                    }
                }
            }
            catch (Exception excep)
            {
                Microsoft.VisualBasic.Interaction.MsgBox(excep.Message, Microsoft.VisualBasic.MsgBoxStyle.OkOnly);
            }
            return vret;
        }

        /// <summary>
        /// Sets the first matching child under each parent element and then saves the whole
        /// document. With no match, the file is saved unchanged, because missing elements are never
        /// created.
        /// </summary>
        public static void ScriviDatoXml(string NomeNodoPadre, string NomeNodo, string Valore)
        {
            string percorso;
            System.Xml.XmlDocument xml;
            System.Xml.XmlNode nodoTemp;
            System.Xml.XmlNodeList childs;
            int i;
            try
            {
                NomeNodo = ConvertiNomeNodo(NomeNodo);
                percorso = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "ZallaFen\\");
                if (!File.Exists(percorso + "backupts2026.xml"))
                    CreaFileXmlLicenza();
                // Checked again because CreaFileXmlLicenza returns without saving when the folder
                // cannot be made.
                if (!File.Exists(percorso + "backupts2026.xml"))
                {
                    Microsoft.VisualBasic.Interaction.MsgBox("Impossibile trovare la cartella " + percorso, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, "Controllo:");
                    return;
                }
                xml = new System.Xml.XmlDocument();
                xml.Load(percorso + "backupts2026.xml");
                childs = xml.GetElementsByTagName(NomeNodoPadre);
                {
                    int TO = childs.Count - 1;
                    for (i = 0; i <= TO; i++)
                    {
                        nodoTemp = childs.Item(i);
                        foreach (System.Xml.XmlNode n in nodoTemp.ChildNodes)
                        {
                            if (Strings.UCase(n.Name) == Strings.UCase(NomeNodo))
                            {
                                n.InnerText = Valore;
                                break;
                            }
                        }
                    }
                }
                xml.Save(percorso + "backupts2026.xml");
            }
            catch (Exception excep)
            {
                Microsoft.VisualBasic.Interaction.MsgBox(excep.Message, Microsoft.VisualBasic.MsgBoxStyle.OkOnly);
            }
        }

        /// <summary>
        /// Writes the layout ZallaFen &gt; TesseraSanitariaMA2026 &gt; Codbackup, Ripristino,
        /// Codripristino, with every value empty. Failures from Save are not caught here and go to
        /// the caller's catch.
        /// </summary>
        private static void CreaFileXmlLicenza()
        {
            string percorso = Path.Combine(
                Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "ZallaFen\\");
            System.Xml.XmlDocument doc = new System.Xml.XmlDocument();
            System.Xml.XmlNode root = doc.CreateNode("element", "TesseraSanitariaMA2026", "");
            // A failure to create the folder is only shown here; the second check below then stops
            // before any save.
            if (!Directory.Exists(percorso))
            {
                try
                {
                    Directory.CreateDirectory(percorso);
                }
                catch (Exception excep)
                {
                    Microsoft.VisualBasic.Interaction.MsgBox(excep.Message, Microsoft.VisualBasic.MsgBoxStyle.OkOnly);
                }
            }
            if (!Directory.Exists(percorso))
            {
                Microsoft.VisualBasic.Interaction.MsgBox("Impossibile trovare la cartella " + percorso, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, "Controllo:");
                return;
            }

            System.Xml.XmlDeclaration xmldecl;
            xmldecl = doc.CreateXmlDeclaration("1.0", "utf-8", "");
            System.Xml.XmlElement root2 = doc.CreateElement("ZallaFen");
            // With no document element yet, the declaration is simply added as the first node,
            // ahead of the root appended next.
            doc.InsertBefore(xmldecl, doc.DocumentElement);
            doc.AppendChild(root2);
            System.Xml.XmlNode Codbackup;
            System.Xml.XmlNode Ripristino;
            System.Xml.XmlNode Codripristino;
            Codbackup = doc.CreateElement("Codbackup");
            Codbackup.InnerText = "";
            Ripristino = doc.CreateElement("Ripristino");
            Ripristino.InnerText = "";
            Codripristino = doc.CreateElement("Codripristino");
            Codripristino.InnerText = "";
            // Only the elements appended from here on reach the file; each field starts empty and
            // so reads back as an empty string.
            root2.AppendChild(root);
            Codbackup = doc.CreateElement("Codbackup");
            Codbackup.InnerText = "";
            root.AppendChild(Codbackup);
            Ripristino = doc.CreateElement("Ripristino");
            Ripristino.InnerText = "";
            root.AppendChild(Ripristino);
            Codripristino = doc.CreateElement("Codripristino");
            Codripristino.InnerText = "";
            root.AppendChild(Codripristino);
            doc.Save(percorso + "backupts2026.xml");
        }

        /// <summary>
        /// Licenza, GUID and Codicemacchina map to Codbackup, Ripristino and Codripristino. The
        /// comparison is case-sensitive, and any other name returns an empty string.
        /// </summary>
        public static string ConvertiNomeNodo(string NomeNodo)
        {
            string vret = "";
            string stmp;
            stmp = NomeNodo;
            if (stmp == "Licenza")
            {
                vret = "Codbackup";
            }
            else if (stmp == "GUID")
            {
                vret = "Ripristino";
            }
            else if (stmp == "Codicemacchina")
            {
                vret = "Codripristino";
            }
            return vret;
        }
    }
}
