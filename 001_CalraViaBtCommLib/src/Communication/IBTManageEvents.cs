using System;
using CalraVia.BtCommLib.Domain.LowLevel;

namespace CalraVia.BtCommLib.Communication
{
     /// <summary>
     /// A class that implements this interface can be passed to the method addNotificationListener to register the class with a MonitorCall
     /// After the method addNotificationListener the class is considered registered and each time a event is received the class is triggered
     /// with the onEventReceived method. 
     /// </summary>
     public interface IBTManageEvents
    {
        /// <summary>
        /// Notify for an event received
        /// </summary>
        /// <param name="eventMsg">Event Message</param>
        void OnEventReceived(Object eventMsg);
       /// <summary>
       /// Notifiy for an error received
       /// </summary>
       /// <param name="errorMsg">Error Message</param>
        void OnErrorReceived(BTCommErr errorMsg);
    }

}
