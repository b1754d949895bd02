/*
 * Decides which licence features are active by combining a stored licence key with a machine code.
 * Both values, plus a GUID, are kept through basModulo's XML read and write helpers. The machine
 * code comes from the store or, on first use, from the processor via WMI, and is then saved.
 * ControlloLicenza and VerificaNumeroLicenza convert both hex strings to decimal with Hex2Dec and
 * derive a 14-digit number. They decode its digits into the public flag fields and an expiry date,
 * which callers read afterwards through the Restuisci accessors.
 */
using System;
using System.Management;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Runtime.CompilerServices;

namespace Licenza2026
{
    public class Licenza
    {
        /// <summary>
        /// Set from digit 2 of the decoded 14-digit number.
        /// </summary>
        public bool m30GG;
        /// <summary>
        /// Set from digit 1 of the decoded 14-digit number.
        /// </summary>
        public bool mLicenza;
        /// <summary>
        /// Set from digit 3 of the decoded 14-digit number.
        /// </summary>
        public bool mLicenzaMultiAz;
        /// <summary>
        /// Digits 7 to 14 of the decoded number, empty when no key was decoded;
        /// RestituiscimDataScadenza splits it 2-2-4 with slashes.
        /// </summary>
        public string mDataScadenza;
        /// <summary>
        /// Both are refilled from the store on every check; NGUID is read but takes no part in the
        /// decoding.
        /// </summary>
        public string NLicenza;
        public string NGUID;

        public Licenza() : base()
        {
        }

        public bool RestuiscimLicenza()
        {
            return mLicenza;
        }

        public bool RestuiscimLicenzaMultiAz()
        {

            return mLicenzaMultiAz;
        }

        public bool RestuisciM30GG()
        {

            return m30GG;

        }

        /// <summary>
        /// For example "31122026" becomes "31/12/2026". An empty value, or a result that
        /// Information.IsDate rejects under the current culture, falls back to today's short date,
        /// so the method never returns an empty string.
        /// </summary>
        public string RestituiscimDataScadenza()
        {
            string Vret = "";

            Vret = mDataScadenza;
            if (Strings.Len(Vret) > 0)
                Vret = Strings.Mid(Vret, 1, 2) + "/" + Strings.Mid(Vret, 3, 2) + "/" + Strings.Mid(Vret, 5, 4);
            else
            {
                Vret = Strings.FormatDateTime(DateAndTime.Now, DateFormat.ShortDate);
            }
            if (!Information.IsDate(Vret))
                Vret = Strings.FormatDateTime(DateAndTime.Now, DateFormat.ShortDate);
            return Vret;

        }

        /// <summary>
        /// Clears every flag first, so any early return leaves the licence reported as inactive. A
        /// bad key shows a message box and returns, and a missing stored licence returns silently.
        /// </summary>
        public void ControlloLicenza()
        {
            mLicenza = false;
            mLicenzaMultiAz = false;
            m30GG = false;
            mDataScadenza = "";
            NLicenza = RecuperaLicenza();
            NGUID = RecuperaGUID();

            if (Operators.CompareString(NLicenza, "", false) != 0)
            {
                string strCodiceRicavato;
                string ns;
                string cstrtmp;
                strCodiceRicavato = CodiceMacchinaRilevato();
                if (Operators.CompareString(strCodiceRicavato, "", false) != 0)
                {
                    //----------------------- verifico numero di licenza
                    cstrtmp = Hex2Dec(strCodiceRicavato);
                    // Keeps at most the last 14 decimal digits, then pads on the right with zeros
                    // up to 14; for example "12345" becomes "12345000000000".
                    cstrtmp = Strings.Right(cstrtmp, 14);
                    int i;
                    int TO;
                    TO = 14 - Strings.Len(cstrtmp);
                    for (i = 1; i <= TO; i++)
                        cstrtmp += "0";
                    if (!Versioned.IsNumeric(cstrtmp))
                    {
                        Microsoft.VisualBasic.Interaction.MsgBox("Chiave di attivazione licenza non valido. Contattare l'assistenza!", Microsoft.VisualBasic.MsgBoxStyle.Critical, "Controllo Licenza");
                        return;
                    }
                    if (Operators.CompareString(NLicenza, "", false) != 0)
                    {
                        string strTmp;
                        strTmp = Hex2Dec(NLicenza);
                        // Negating the sum gives the licence value minus the machine value minus
                        // the fixed offset. This must be positive and exactly 14 characters long,
                        // or the key is rejected.
                        ns = Conversions.ToString((Conversions.ToDouble(cstrtmp) + 12022971 - Conversions.ToDouble(strTmp)) * -1d);
                        if (Conversions.ToDouble(ns) <= 0.0)
                        {
                            Microsoft.VisualBasic.Interaction.MsgBox("Chiave di attivazione licenza non valido. Contattare l'assistenza!", Microsoft.VisualBasic.MsgBoxStyle.Critical, "Controllo Licenza");
                            return;
                        }
                        else
                        {
                            if (Strings.Len(ns) != 14)
                            {
                                Microsoft.VisualBasic.Interaction.MsgBox("Chiave di attivazione licenza non valido. Contattare l'assistenza!", Microsoft.VisualBasic.MsgBoxStyle.Critical, "Controllo Licenza");
                                return;
                            }
                            else
                            {
                                // Rejects any key whose first six digits contain a 2 through 8, so
                                // those positions may only hold 0, 1 or 9.
                                for (int level = 2; level <= 8; level++)
                                {
                                    {
                                        for (int posInStr = 1, ns_i_b = 1, ns_i_e = 6; ns_i_b <= ns_i_e; ++ns_i_b, posInStr++)
                                        {
                                            if (Operators.CompareString(Strings.Mid(ns, posInStr, 1), Conversions.ToString(level), false) == 0)
                                            {
                                                Microsoft.VisualBasic.Interaction.MsgBox("Chiave di attivazione licenza non valido. Contattare l'assistenza!", Microsoft.VisualBasic.MsgBoxStyle.Critical, "Controllo Licenza");
                                                return;
                                            }
                                        }
                                    }
                                }
                                // A "1" in positions 1, 2 and 3 turns on mLicenza, m30GG and
                                // mLicenzaMultiAz respectively; a 0 or 9 leaves that flag false.
                                if (Operators.CompareString(Strings.Mid(ns, 1, 1), "1", false) == 0)
                                    mLicenza = true;
                                if (Operators.CompareString(Strings.Mid(ns, 2, 1), "1", false) == 0)
                                    m30GG = true;
                                if (Operators.CompareString(Strings.Mid(ns, 3, 1), "1", false) == 0)
                                    mLicenzaMultiAz = true;
                                mDataScadenza = Strings.Mid(ns, 7, 8);
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Same decoding as ControlloLicenza, but it returns false instead of showing messages. It
        /// only ever sets flags to true and does not clear them first, so values from an earlier
        /// call stay unless set here. It returns true when the machine code is empty, since every
        /// check is then skipped.
        /// </summary>
        public bool VerificaNumeroLicenza()
        {
            bool vret = true;
            NLicenza = RecuperaLicenza();
            NGUID = RecuperaGUID();

            string strCodiceRicavato;
            string ns;
            string cstrtmp;
            strCodiceRicavato = CodiceMacchinaRilevato();
            if (Operators.CompareString(strCodiceRicavato, "", false) != 0)
            {
                //----------------------- verifico numero di licenza
                cstrtmp = Hex2Dec(strCodiceRicavato);
                cstrtmp = Strings.Right(cstrtmp, 14);
                int i;
                int TO;
                TO = 14 - Strings.Len(cstrtmp);
                for (i = 1; i <= TO; i++)
                    cstrtmp += "0";
                if (!Versioned.IsNumeric(cstrtmp))
                    vret = false;
                else
                {
                    if (Operators.CompareString(NLicenza, "", false) != 0)
                    {
                        string strTmp;
                        strTmp = Hex2Dec(NLicenza);
                        ns = Conversions.ToString((Conversions.ToDouble(cstrtmp) + 12022971 - Conversions.ToDouble(strTmp)) * -1d);
                        if (Conversions.ToDouble(ns) <= 0.0)
                            vret = false;
                        else
                        {
                            if (Strings.Len(ns) != 14)
                                vret = false;
                            else
                            {
                                for (int level2 = 2; level2 <= 8; level2++)
                                {
                                    {
                                        for (int posInStr = 1, ns_i_b = 1, ns_i_e = 6; ns_i_b <= ns_i_e; ++ns_i_b, posInStr++)
                                        {
                                            if (Operators.CompareString(Strings.Mid(ns, posInStr, 1), Conversions.ToString(level2), false) == 0)
                                            {
                                                vret = false;
                                                return vret;
                                            }
                                        }
                                    }
                                }
                                if (Operators.CompareString(Strings.Mid(ns, 1, 1), "1", false) == 0)
                                    mLicenza = true;
                                if (Operators.CompareString(Strings.Mid(ns, 3, 1), "1", false) == 0)
                                    mLicenzaMultiAz = true;
                                if (Operators.CompareString(Strings.Mid(ns, 2, 1), "1", false) == 0)
                                    m30GG = true;
                                mDataScadenza = Strings.Mid(ns, 7, 8);
                            }
                        }
                    }
                    else
                    {
                        // A missing stored licence counts as failure here, while ControlloLicenza
                        // just leaves the flags cleared.
                        vret = false;
                    }
                }
            }

            return vret;
        }

        /// <summary>
        /// A cached value in the store wins. Otherwise the processor ID from WMI is used; with
        /// several processors the last one listed is taken. Any WMI exception is swallowed, and an
        /// empty or unusable ID is replaced by a fixed fallback code. The result is saved, so later
        /// calls read the same value.
        /// </summary>
        public string CodiceMacchinaRilevato()
        {
            string Vret = "";
            string strCodicemacchina = basModulo.LeggiDatoXml("TesseraSanitariaMA2026", "Codicemacchina");
            if (Strings.Len(strCodicemacchina) > 0)
                Vret = strCodicemacchina;
            else
            {
                try
                {
                    var searcher = new ManagementObjectSearcher("Select * From Win32_Processor");
                    var cpus = searcher.Get();
                    Vret = "";
                    foreach (ManagementObject w in cpus)
                    {
                        Vret = System.Convert.ToString(w["ProcessorID"]);
                    }
                    searcher = null;
                }
                catch (Exception)
                {
                }
                if (Strings.Len(Strings.Trim(Vret)) == 0)
                    Vret = "1F8BFBFF000206C2";
                else if (!Versioned.IsNumeric(Hex2Dec(Vret)))
                    Vret = "1F8BFBFF000206C2";
                basModulo.ScriviDatoXml("TesseraSanitariaMA2026", "Codicemacchina", Vret);
            }

            return Vret;
        }

        /// <summary>
        /// Builds the value one character at a time: the running total is multiplied by 16 and the
        /// character's zero-based index in "0123456789ABCDEF" is added. For example "1F" gives
        /// 0*16+1 = 1, then 1*16+15 = 31, returned as "31". Characters outside that uppercase table
        /// get 0 from InStr and so add -1.
        /// </summary>
        private string Hex2Dec(object numero)
        {
            object dec, totale, cTemp;
            int i;
            totale = 0;
            {
                int TO = (int)Math.Round(Conversions.ToDouble(Operators.SubtractObject(Operators.AddObject(Strings.Len(RuntimeHelpers.GetObjectValue(numero)), 1), 1)));
                for (i = 1; i <= TO; i++)
                {
                    totale = Operators.MultiplyObject(totale, 16);
                    cTemp = Strings.Mid(Conversions.ToString(numero), i, 1);
                    totale = Operators.SubtractObject(Operators.AddObject(totale, Strings.InStr("0123456789ABCDEF", Conversions.ToString(cTemp), Microsoft.VisualBasic.CompareMethod.Binary)), 1);
                }
            }
            dec = Conversions.ToString(totale);
            return Conversions.ToString(dec);
        }

        /// <summary>
        /// Writes go to the same parent element and mapped child names that the Recupera methods
        /// read.
        /// </summary>
        public void SalvaGUID(string GUID)
        {
            basModulo.ScriviDatoXml("TesseraSanitariaMA2026", "GUID", GUID);
        }
        
        public void SalvaLicenza(string Licenza)
        {
            basModulo.ScriviDatoXml("TesseraSanitariaMA2026", "Licenza", Licenza);

        }

        public string RecuperaGUID()
        {
            return basModulo.LeggiDatoXml("TesseraSanitariaMA2026", "GUID");

        }

        public string RecuperaLicenza()
        {
            return basModulo.LeggiDatoXml("TesseraSanitariaMA2026", "Licenza");

        }
    }

}
