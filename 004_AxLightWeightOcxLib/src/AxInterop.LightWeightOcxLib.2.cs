/*
 * Declares handler signatures for the control's events; each delegate takes the sending object and
 * an event object of the matching class in this namespace, which carries that event's data.
 */
namespace AxLightWeightOcxLib
{
    using System.Security.Permissions;
    using System.Windows.Forms;
    
    
    /// <summary>
    /// The handler's return type is void, so a subscriber can read the event object's data but
    /// cannot return a result through the delegate.
    /// </summary>
    public delegate void _DLightWeightOcxEvents_EventSearchDataEventHandler(object sender, AxLightWeightOcxLib._DLightWeightOcxEvents_EventSearchDataEvent e);
    
    public delegate void _DLightWeightOcxEvents_ArchiveStatusEventEventHandler(object sender, AxLightWeightOcxLib._DLightWeightOcxEvents_ArchiveStatusEventEvent e);
    
    public delegate void _DLightWeightOcxEvents_CaptureFrameEventHandler(object sender, AxLightWeightOcxLib._DLightWeightOcxEvents_CaptureFrameEvent e);
    
    public delegate void _DLightWeightOcxEvents_OnConnectionLossEventHandler(object sender, AxLightWeightOcxLib._DLightWeightOcxEvents_OnConnectionLossEvent e);
    
    public delegate void _DLightWeightOcxEvents_UploadStatusEventHandler(object sender, AxLightWeightOcxLib._DLightWeightOcxEvents_UploadStatusEvent e);
    
    public delegate void _DLightWeightOcxEvents_GetFrameTimeEventHandler(object sender, AxLightWeightOcxLib._DLightWeightOcxEvents_GetFrameTimeEvent e);
    
    /// <summary>
    /// A new event follows the same pattern: one delegate here plus its own event class.
    /// </summary>
    public delegate void _DLightWeightOcxEvents_GetGPSInfoEventHandler(object sender, AxLightWeightOcxLib._DLightWeightOcxEvents_GetGPSInfoEvent e);
}
