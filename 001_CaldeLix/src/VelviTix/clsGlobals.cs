/*
 * Holds application-wide state in static members and persists it: each Save method serializes one
 * object (dispatches, properties or state) to XML through its serializer class and writes it under
 * DataDirectory, and each Load method reads that file back and replaces the static instance.
 * Failures are caught, their message goes into State.ErrorDescription and the method returns
 * false, so State must be assigned by InitState or LoadState before the other methods are used.
 * The remaining members are string helpers and connection-server version checks, several of which
 * read Properties.
 */
using System;
using System.IO.IsolatedStorage;
using System.Windows;
using ObnoFen;
using SolveTia;
using System.IO;
using System.Xml.Serialization;

namespace VelviTix
{
    [Serializable]
    public static class clsGlobals
    {
        public const string RequiredConnectionServerVersion = "13.0.0";
        public const bool IsBetaRelease = true;
        public const string DemoServerID = "6";
        public static string DataDirectory { get; set;}
        public static clsNavigation Navigation = new clsNavigation(); 

        /// <summary>
        /// Starts as an empty MobileDispatches so CurrentDispatches is non-null before any load;
        /// LoadDispatches replaces it with the deserialized object.
        /// </summary>
        private static MobileDispatches m_objMobileDispatches = new MobileDispatches();
        public static MobileDispatches CurrentDispatches
        {
            get
            {
                return m_objMobileDispatches;
            }

            set
            {
                m_objMobileDispatches = value;
            }
        }


        public static bool SaveDispatches()
        {
            try
            {
                // Copies the selected dispatch's Dispatch and Ctr into the plain fields that get
                // serialized, so LoadDispatches can find the same dispatch again by those two
                // keys.
                if (CurrentDispatches.CurrentDispatchObject != null)
                {
                    
                    CurrentDispatches.CurrentDispatchNumber = CurrentDispatches.CurrentDispatchObject.Dispatch;
                    CurrentDispatches.CurrentDispatchCounter = CurrentDispatches.CurrentDispatchObject.Ctr;
                }
                      
                if (CurrentDispatches == null)
                    throw new Exception("Attempting to serialize null dispatch data.  Please report this error to melleLor");
                MobileDispatchesSerializer s = new MobileDispatchesSerializer();
                string szData = s.SaveToXML( CurrentDispatches);
                // SaveData throws on empty XML, and this method's catch turns that into a false
                // return.
                SaveData( szData, "/Dispatches.xml" );
                return true;
            }
            catch (Exception ex)
            {
                State.ErrorDescription = ex.Message;
                return false;
            }
        }

        public static bool LoadDispatches()
        {
            try
            {
                string szData = LoadData("/Dispatches.xml");

                MobileDispatchesSerializer s = new MobileDispatchesSerializer();
                CurrentDispatches = s.Load(szData);

                // The selected dispatch is looked up again only when both keys were saved;
                // otherwise no lookup is done.
                if (!string.IsNullOrEmpty(CurrentDispatches.CurrentDispatchNumber) 
                    && !string.IsNullOrEmpty(CurrentDispatches.CurrentDispatchCounter)
                    )
                {
                    CurrentDispatches.CurrentDispatchObject = CurrentDispatches.FindDispatch(CurrentDispatches.CurrentDispatchNumber,
                        CurrentDispatches.CurrentDispatchCounter);
                }

                return true;
            }
            catch (Exception ex)
            {
                State.ErrorDescription = ex.Message;
                return false;
            }
        }

        public static clsProperties Properties { get; set; }
        

        public static bool SaveProperties()
        {
            // A null or empty DataDirectory falls back to the current working directory, giving
            // the path ./Properties.xml.
            if (string.IsNullOrEmpty(DataDirectory))
                DataDirectory = ".";
            
            try
            {
                PropertiesSerializer s = new PropertiesSerializer();
                string szData = s.SaveToXML(Properties);
                SaveData(szData, "/Properties.xml");
                return true;
            }
            catch (Exception ex)
            {
                State.ErrorDescription = ex.Message;
                return false;
            }
        }

        public static bool LoadProperties()
        {
            if (string.IsNullOrEmpty(DataDirectory))
                DataDirectory = ".";
            // Assigned before the try so that, if the file is missing or cannot be deserialized,
            // Properties ends up as a default instance rather than the previous value.
            Properties = new clsProperties();
            try
            {
                string szData = LoadData( "/Properties.xml" );
                
                PropertiesSerializer s = new PropertiesSerializer();
                Properties = s.Load(szData);
                return true;
            }
            catch (Exception ex)
            {
                State.ErrorDescription = ex.Message;
                return false;
            }
        }

        public static clsState State { get; set; }

        public static bool SaveState()
        {
            try
            {
                StateSerializer s = new StateSerializer();
                string szData = s.SaveToXML(State);
                SaveData(szData, "/State.xml");
                return true;
            }
            catch (Exception ex)
            {
                State.ErrorDescription = ex.Message;
                return false;
            }
        }


        /// <summary>
        /// Gives State a fresh instance without reading any file; the Save and Load methods other
        /// than LoadState need State set, because their catch blocks write to
        /// State.ErrorDescription.
        /// </summary>
        public static void InitState()
        {
            State = new clsState();
        }


        public static bool LoadState()
        {
            // Created before the try so the catch block has a State object to record the error in;
            // on failure these defaults remain.
            State = new clsState();
            try
            {
                string szData = LoadData("/State.xml");

                StateSerializer s = new StateSerializer();
                State = s.Load(szData);
                return true;
            }
            catch (Exception ex)
            {
                State.ErrorDescription = ex.Message;
                return false;
            }
        }

        private static void SaveData(string data, string fileName)
        {
            // Null or empty XML is refused by throwing before any write, so an existing file is
            // not replaced with nothing.
            if (string.IsNullOrEmpty(data))
                throw new ApplicationException("Attempting to save null or empty data.  Please report this error to melleLor");

            File.WriteAllText(DataDirectory + fileName, (data));
        }

        private static string LoadData(string fileName)
        {
            string szData = string.Empty;
            using (StreamReader sr = new StreamReader(DataDirectory + fileName)) 
            {
               szData = sr.ReadToEnd();
            }

            return szData;
        }
        
        public static void ErrorReport(string szMessage)
        {
            State.ErrorDescription = szMessage;
            Navigation.CurrentPage = eNagivagtionPage.Error;     
        }

        /// <summary>
        /// Splits on single spaces and rebuilds with one space between pieces, upper-casing each
        /// word's first letter and lower-casing the rest: "hELLO wORLD" becomes "Hello World".
        /// Empty pieces from repeated spaces keep interior and trailing spaces, but leading spaces
        /// are dropped because no separator is added while the result is still empty.
        /// </summary>
        public static string ProperCase(string szSource)
        {
            if (string.IsNullOrEmpty(szSource))
                return "";

            string szResult = "";

            foreach (string szWord in szSource.Split(' '))
            {
                string szResultWord = "";
                if (szWord.Length > 0)
                    szResultWord = szWord.Substring(0, 1).ToUpper() + szWord.Substring(1, szWord.Length - 1).ToLower();

                if (szResult.Length > 0)
                    szResult += " ";

                szResult += szResultWord;
            }


            return szResult;
        }

        /// <summary>
        /// Only an empty source makes Substring throw, and then the trimmed copy is returned;
        /// otherwise the result is the untrimmed source with its first character upper-cased, so
        /// "abc" becomes "Abc". A null source throws from Trim, outside the try.
        /// </summary>
        public static string UpperFirstLetter(string szSource)
        {
            string szResult = szSource.Trim();

            try
            {
                szResult = szSource.Substring(0, 1).ToUpper() + szSource.Substring(1, szSource.Length - 1);
            }
            catch
            {
            }
            
            return szResult;
        }

        /// <summary>
        /// Uses five decimals when the ExPriceDec setting is 5 and two for any other value: 1.5
        /// gives "1.50000" or "1.50", with the current culture's decimal separator.
        /// </summary>
        public static string FormatPrice(double p)
        {
            
            if (Properties.Settings.ExPriceDec == 5)
            {
                return String.Format("{0:0.00000}",p);
            }
            
            return String.Format("{0:0.00}",p);
        }

        /// <summary>
        /// An envelope whose version cannot be read yields an empty string, which CheckCSVersion
        /// fails to parse and so treats as Valid.
        /// </summary>
        public static eCSVersionState IsValidConnectionServer(string szEnvelope)
       {
           return CheckCSVersion(CSVersionFromEnvelope(szEnvelope));
       }

       /// <summary>
       /// Takes the text between ClientVersion=" and the next double quote, so an envelope
       /// containing ClientVersion="13.2.1" yields "13.2.1", and stores it in
       /// Properties.CurrentConnectionServerVersion as a side effect. If a Substring call throws,
       /// an empty string is returned and the stored version is left unchanged.
       /// </summary>
       public static string CSVersionFromEnvelope(string szEnvelope)
       {
           string szVersion = szEnvelope;
           try
           {
               szVersion = szVersion.Substring(szVersion.IndexOf("ClientVersion=\"") + "ClientVersion=\"".Length);
               szVersion = szVersion.Substring(0, szVersion.IndexOf('\"'));
               Properties.CurrentConnectionServerVersion = szVersion;
           }
           catch
           {
               szVersion = "";
           }

           return szVersion;
       }

       /// <summary>
       /// Reports whether the stored connection-server version is at least szCSVersion, comparing
       /// major, then minor, then release numerically: current "14.0.5" against "14.0.6" gives
       /// false, "15.0.0" against "14.0.6" gives true. Any parse failure, such as a missing part or
       /// a non-numeric or null version, is swallowed and gives true.
       /// </summary>
       public static bool IsMinimumCSVersion(string szCSVersion)
       {
           try
           {
               string[] strCurSingle = Properties.CurrentConnectionServerVersion.Split('.');
               string[] strCheckSingle = szCSVersion.Split('.');

               short sCurMajor = Convert.ToInt16(strCurSingle[ 0 ]);
               short sCurMinor = Convert.ToInt16(strCurSingle[ 1 ]);
               short sCurRelease = Convert.ToInt16(strCurSingle[ 2 ]);

               short sCheckMajor = Convert.ToInt16(strCheckSingle[ 0 ]);
               short sCheckMinor = Convert.ToInt16(strCheckSingle[1]);
               short sCheckRelease = Convert.ToInt16(strCheckSingle[2]);

               if (sCurMajor != sCheckMajor)
                   return sCurMajor > sCheckMajor;

               if (sCurMinor != sCheckMinor)
                   return sCurMinor > sCheckMinor;

               // Reached only with equal major and minor numbers, so an equal release also counts
               // as meeting the minimum.
               if (sCurRelease < sCheckRelease)
                   return false;
           }
           catch
           { }
           
           return true;
       }

       public static bool ShowPrices()
       {
           //if we have a lower CSVersion then we know that we need to show prices.
           if (!IsMinimumCSVersion("14.0.6"))
               return true;

           // From 14.0.6 on, and also when the version cannot be parsed, the ShowPrices setting
           // decides.
           return Properties.Settings.ShowPrices;
       }

       /// <summary>
       /// Compares only the major number against RequiredConnectionServerVersion, so with "13.0.0"
       /// required, "12.9.9" is TooOld while "13.0.0" and "20.1.0" are Valid; this method returns
       /// only Valid or TooOld, and any parse failure counts as Valid.
       /// </summary>
       public static eCSVersionState CheckCSVersion(string szCSVersion)
       {
           try
           {
               string[] strCheckSingle = szCSVersion.Split('.');
               string[] strRequiredSingle = RequiredConnectionServerVersion.Split('.');


               short sCheckMajor = Convert.ToInt16(strCheckSingle[ 0 ]);
               short sCheckMinor = Convert.ToInt16(strCheckSingle[ 1 ]);
               short sCheckRelease = Convert.ToInt16(strCheckSingle[ 2 ]);

               short sRequiredMajor = Convert.ToInt16(strRequiredSingle[ 0 ]);
               short sRequiredMinor = Convert.ToInt16(strRequiredSingle[ 1 ]);
               short sRequiredRelease = Convert.ToInt16(strRequiredSingle[ 2 ]);

               if (sCheckMajor >= sRequiredMajor)
                   return eCSVersionState.Valid;

               return eCSVersionState.TooOld;
           }
           catch
           { }

           return eCSVersionState.Valid;
       }

       public enum eCSVersionState
       {
           Valid,
           TooOld,
           TooNew,
           Beta
       }
    }
}
