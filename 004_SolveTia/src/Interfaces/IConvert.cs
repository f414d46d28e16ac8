/*
 * Declares a conversion contract whose Convert returns success as a bool while reporting progress
 * through events: meter preparation, label text, percent drawn and closing, plus success and error
 * results passed as text.
 */
using System;


namespace SolveTia.Interfaces
{
    public delegate void PrepareMeterDelegate();
    public delegate void SuccessDelegate();
    public delegate void SetMeterLabelDelegate(string Label);
    public delegate void DrawMeterDelegate(int Percent);
    public delegate void ErrorResultsDelegate(string Results);
    public delegate void CloseMeterDelegate();

    public interface IConvert
    {
        event ErrorResultsDelegate ErrorResultsEvent;
        event SuccessDelegate SuccessEvent;
        event CloseMeterDelegate CloseMeterEvent;
        event DrawMeterDelegate DrawMeterEvent;
        event SetMeterLabelDelegate SetMeterLabelEvent;
        event PrepareMeterDelegate PrepareMeterEvent;

        bool Convert();
    }
}
