/*
 * Checks VAT identification numbers (USt-ID) in two ways. Two methods send a GET request with the
 * requester's ID and the queried ID to a remote check service, then flatten the string values of
 * its XML reply into one text. PruefeUStIdFormat validates the ID's shape locally, without any
 * network call. The simple and the qualified check share the same request, parse and flatten steps
 * and differ only in the company fields they send. Their result is empty when the reply status is
 * not OK or the reply holds no string values.
 */
using System;
using System.Net;
using System.Text.RegularExpressions;
using System.Xml;
using Renlarex.Shared.SData.Client;

namespace Renlarex.OfficeLine.Shared
{
    /// <summary>
    /// Prüfung der USt-ID über die Webservices der Finanzverwaltung.
    /// </summary>
    public static class UStIdPruefungen
    {
        /// <summary>
        /// Prüfung der Markerkennung der angefragten USt-ID.
        /// </summary>
        public static string EinfacheUstIDPruefung(string eigeneUStId, string angefragteUStId)
        {
            var request = new HttpRequest();
            XmlNodeList lList;

            // error collects the result; msg and err are the separators placed between reply
            // values.
            string error = string.Empty, msg = "|", err = "=", value;
            int index;
            int lMsgCount = 0;
           
            request.Method = "GET";
            // The IDs go into the query as passed, the company fields are left empty and the
            // printed confirmation is turned off.
            request.Uri = new Uri($"https://evatr.bff-online.de/evatrRPC?UstId_1={eigeneUStId}&UstId_2={angefragteUStId}&Firmenname=&Ort=&PLZ=&Strasse=&Druck=nein");
            request.Timeout = 120 * 1000;

            var response = new HttpService().Send(request);
            
            // With any other status, parsing is skipped and the method returns an empty string.
            if (response.HttpStatus == HttpStatusCode.OK)
            {

                XmlDocument xmlDocument = new XmlDocument();
                // With no resolver set, the parser does not fetch external DTDs or entities named
                // in the reply.
                xmlDocument.XmlResolver = null;
                xmlDocument.Load(response.RawContentStream);

                // Selects the string values inside the reply's array structure, in document order.
                lList = xmlDocument.SelectNodes("//params/param/value/array/data/value/string");
                for (index = 0; index < lList.Count; index++)
                {
                    value = lList.Item(index).InnerText;
                    // lMsgCount alternates so that values are joined in pairs. For values a, b, c,
                    // d the loop builds a=b|c=d: the first value gets no separator, each
                    // odd-indexed value is preceded by '=', and each later even-indexed value by
                    // '|'.
                    if (lMsgCount == 1)
                    {
                        error += err;
                    }
                    if (lMsgCount == 2)
                    {
                        error += msg;
                    }
                    if (lMsgCount == 0)
                    { lMsgCount = 2; }
                    
                    error += value;
                    if (lMsgCount == 2)
                    { lMsgCount = 1; }
                    else
                    { lMsgCount = 2; }
                }
            }

            return error;
        }

        /// <summary>
        /// Prüfung der Markerkennung der angefragten USt-ID mit Überprüfung der übergebenen Firmenstammdaten gegen die von den FA geführten.
        /// </summary>
        /// <param name="eigeneUStId">USt-ID des Anfragenden.</param>
        /// <param name="angefragteUStId">USt-ID der Firma deren Stammdaten hier geprüft werden.</param>
        /// <param name="firmenName">Firmenname der Firma deren Stammdaten hier geprüft werden.</param>
        /// <param name="ort">Ort der Firma deren Stammdaten hier geprüft werden.</param>
        /// <param name="plz">Postleitzahl der Firma deren Stammdaten hier geprüft werden.</param>
        /// <param name="strasse">Straße der Firma deren Stammdaten hier geprüft werden.</param>
        /// <param name="druck">Ob eine Online-Bestätigung erfolgen soll: ja / nein.</param>
        public static string QualifizierteUstIDPruefung(string eigeneUStId, string angefragteUStId, string firmenName, string ort, string plz, string strasse, string druck)
        {
            var request = new HttpRequest();
            XmlNodeList lList;

            
            string error = string.Empty, msg = "|", err = "=", name = "", value;
            int index;
            int lMsgCount = 0;
            // Only the company name is percent-encoded, so spaces or '&' in it stay inside its own
            // query parameter; the other values are inserted as passed.
            name = Uri.EscapeDataString(firmenName);

            request.Method = "GET";
            request.Uri = new Uri($"https://evatr.bff-online.de/evatrRPC?UstId_1={eigeneUStId}&UstId_2={angefragteUStId}&Firmenname={name}&Ort={ort}&PLZ={plz}&Strasse={strasse}&Druck={druck}");
            request.Timeout = 120 * 1000;

            var response = new HttpService().Send(request);

            if (response.HttpStatus == HttpStatusCode.OK)
            {

                XmlDocument xmlDocument = new XmlDocument();
                xmlDocument.XmlResolver = null;
                xmlDocument.Load(response.RawContentStream);

                lList = xmlDocument.SelectNodes("//params/param/value/array/data/value/string");
                // Same pairing as in EinfacheUstIDPruefung: values a, b, c give a=b|c.
                for (index = 0; index < lList.Count; index++)
                {
                    value = lList.Item(index).InnerText;
                    if (lMsgCount == 1)
                    {
                        error += err;
                    }
                    if (lMsgCount == 2)
                    {
                        error += msg;
                    }
                    if (lMsgCount == 0)
                    { lMsgCount = 2; }

                    error += value;
                    if (lMsgCount == 2)
                    { lMsgCount = 1; }
                    else
                    { lMsgCount = 2; }
                }
            }

            return error;
        }

        /// <summary>
        /// Prüft rein formell die Validät der USt-ID.
        /// </summary>
        public static bool PruefeUStIdFormat(string uStId, CountryId country)
        {
            // bRet becomes true when the ID is found invalid, and the method returns its negation.
            var bRet = false;

            // A null or empty ID skips every check, and the method returns true.
            if (uStId != null && uStId != string.Empty)
            {
                // IDs shorter than three characters are rejected at once, before the prefix checks
                // below read the first two or three characters.
                if (uStId.Length < 3)
                {
                    bRet = true;
                    return !bRet;
                }
                uStId = uStId.ToUpper();

                // For International, a DE or AT prefix switches to that country's rule; other
                // prefixes stay International.
                if (country == CountryId.International)
                {
                    switch (uStId.Substring(0, 2))
                    {
                        case "DE":
                            country = CountryId.Germany;
                            break;
                        case "AT":
                            country = CountryId.Austria;
                            break;
                    }
                }

                switch (country)
                {
                    case CountryId.Germany:
                        // Germany requires exactly 11 characters and the prefix DE, with the
                        // remaining nine parsing as an int, e.g. DE123456789.
                        bRet = (uStId.Length != 11) || (uStId.Substring(0, 2) != "DE") || !int.TryParse(uStId.Substring(2), out _);
                        break;
                    case CountryId.Austria:
                        // Austria requires exactly 11 characters, AT plus one letter, then eight
                        // characters that parse as an int, e.g. ATU12345678.
                        bRet = (uStId.Length != 11) || !Regex.Match(uStId.Substring(0, 3), "AT[A-Z]").Success || !int.TryParse(uStId.Substring(3), out _);
                        break;
                    case CountryId.International:
                        // International allows at most 15 characters and needs a two-letter
                        // prefix.
                        bRet = uStId.Length > 15;
                        if (!bRet)
                        {
                            bRet = !Regex.Match(uStId.Substring(0, 2), "[A-Z][A-Z]").Success;
                        }
                        if (!bRet)
                        {
                            // Stops at the first scanned character outside A-Z and 0-9 and marks
                            // the ID invalid.
                            for (int i = 0; i < uStId.Length - 1; i++)
                            {
                                if (!Regex.Match(uStId.Substring(i, 1), "[A-Z0-9]").Success)
                                {
                                    bRet = true;
                                    break;
                                }
                            }
                        }
                        break;
                }
            }

            // A country value not handled by the switch leaves bRet false, so such an ID counts as
            // valid once it has passed the length check.
            return !bRet;
        }


    }
}
