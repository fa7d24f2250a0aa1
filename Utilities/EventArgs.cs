#region

using System;

#endregion

namespace Utilities
{
    #region EventArgs<T>

    /// <summary>
    /// Event data of strong type
    /// </summary>
    /// <typeparam name="T">Type of the event data</typeparam>
    public class EventArgs<T> : EventArgs
    {
        /// <summary>
        /// Gets or sets the the event data
        /// </summary>
        /// <value>The the event data</value>
        public T EventData { get; set; }

        /// <summary>
        /// Initializes a new instance of the EventData&lt;T&gt; class
        /// </summary>
        /// <param name="eventData">Event data</param>
        public EventArgs(T eventData)
        {
            EventData = eventData;
        }
    }
    #endregion
}
