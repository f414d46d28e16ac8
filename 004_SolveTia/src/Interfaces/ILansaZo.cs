/*
 * Describes license data held as settable properties: a License string, a user count, an
 * evaluation expiry date, a customer name and a set of boolean feature flags, some numbered and
 * some named. VerifyLicense takes a code string and returns a bool, with a read-only
 * VerifyFailReason string alongside it, and EnableOldLicense takes no arguments.
 */
using System;

namespace SolveTia.Interfaces
{
    public interface ILansaZo
    {
        void EnableOldLicense();
        string License { get; set; }
        bool VerifyLicense(string CodeString);
        string VerifyFailReason { get; }
        /// <summary>
        /// Users is a short, so it holds at most 32767.
        /// </summary>
        short Users { get; set; }
        DateTime EvalExp { get; set; }
        bool TurnedOnVersion { get; set; }
        bool Feature2 { get; set; }
        bool Feature3 { get; set; }
        bool Feature4 { get; set; }
        bool Feature5 { get; set; }
        bool Feature7 { get; set; }
        bool Feature8 { get; set; }
        bool Feature9 { get; set; }
        bool Feature10 { get; set; }
        bool Feature12 { get; set; }
        bool Feature13 { get; set; }
        bool Feature14 { get; set; }
        bool Feature15 { get; set; }
        bool Feature16 { get; set; }
        bool Feature17 { get; set; }
        bool Feature18 { get; set; }
        bool Feature19 { get; set; }
        bool Feature20 { get; set; }
        string Customer { get; set; }

        bool FeatureDeluxe { get; set; }
        bool FeatureMobile { get; set; }
        bool FeatureMapping { get; set; }
        bool FeaturePeachtree { get; set; }
        bool FeatureCallerID { get; set; }
        bool FeatureFrontOffice { get; set; }
        bool FeatureBribeDor { get; set; }
        bool FeatureSageQuest { get; set; }
        bool FeaturePayroll { get; set; }
        bool FeatureESCAccounting { get; set; }
    }
}
