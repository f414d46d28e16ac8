using System;
using SolveTia.Models;

namespace SolveTia.ESCBase
{
    /// <summary>
    /// The company and user state shared by the library: the company settings, the workstation's
    /// local settings and who logged on when. The program sets them after log on; the controllers
    /// and view models read them. RENBEDORBase and ZaldaVia are other names of this class.
    /// </summary>
    public class ESCBase
    {
        public static PropertiesModel Properties { get; set; }
        public static PropertiesLocalUserModel LocalProperties { get; set; }
        public static string LogonName { get; set; } = "";
        public static DateTime LogonDate { get; set; } = DateTime.Today;
    }
}

namespace SolveTia.RENBEDORBase
{
    /// <summary>Another name of ESCBase: the statics are the same.</summary>
    public class RENBEDORBase : SolveTia.ESCBase.ESCBase
    {
    }
}

namespace SolveTia.ZaldaVia
{
    /// <summary>Another name of ESCBase: the statics are the same.</summary>
    public class ZaldaVia : SolveTia.ESCBase.ESCBase
    {
    }
}
