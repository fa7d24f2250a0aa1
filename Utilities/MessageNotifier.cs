namespace Utilities
{
    using System;
    using System.Collections.Generic;
    using System.Windows.Forms;

    /// <summary>
    /// Lets you assign handlers to Windows messages
    /// </summary>
    public class MessageNotifier : IDisposable
    {
        #region Properties

        /// <summary>
        /// Gets the handle of the pseudo-form
        /// </summary>
        /// <value>Handle of the pseudo-form</value>
        public IntPtr Handle { get { return MessageNotifyingForm.Instance.Handle; } }
        /// <summary>
        /// Gets the message that is handled
        /// </summary>
        /// <value>Message that is handled</value>
        public int Message { get; private set; }

        #endregion

        #region Events

        /// <summary>
        /// Occurs on the handled message
        /// </summary>
        public event EventHandler<EventArgs<Message>> MessageRecieved;

        #endregion

        #region Constructor

        /// <summary>
        /// Initializes a new instance of the MessageNotifier class
        /// </summary>
        /// <param name="message">Message to handle</param>
        public MessageNotifier(int message)
        {
            Message = message;
            MessageNotifyingForm.Instance.RegisterMessageNotifiction(Message, MessageNotifingForm_MessageRecieved);
        }

        #endregion

        #region Private Methods

        /// <summary>
        /// Event handler for MessageNotifyingForm.MessageRecieved
        /// </summary>
        /// <param name="sender">Object where the event handler is attached</param>
        /// <param name="e">Event data</param>
        private void MessageNotifingForm_MessageRecieved(object sender, EventArgs<Message> e)
        {
            if (MessageRecieved != null)
            {
                MessageRecieved(this, e);
            }
        }

        #endregion

        #region Dispose

        /// <summary>
        /// Performs tasks associated with freeing, releasing, or resetting unmanaged resources
        /// </summary>
        public void Dispose()
        {
            MessageNotifyingForm.Instance.UnregisterMessageNotifiction(Message, MessageNotifingForm_MessageRecieved);
        }

        #endregion

        #region MessageNotifyingForm

        /// <summary>
        /// Pseudo-form that filters window procedure messages
        /// </summary>
        private class MessageNotifyingForm : Form
        {
            #region Singelton pattern

            /// <summary>
            /// Instance of the class
            /// </summary>
            private static MessageNotifyingForm g_Instance;

            #endregion

            #region Properties

            /// <summary>
            /// Gets all the event handlers for a specific message
            /// </summary>
            /// <value>All the event handlers for a specific message</value>
            private Dictionary<int, List<EventHandler<EventArgs<Message>>>> Listeners { get; set; }

            /// <summary>
            /// Gets the instance of the class
            /// </summary>
            /// <value>Instance of the class</value>
            public static MessageNotifyingForm Instance
            {
                get { return g_Instance ?? (g_Instance = new MessageNotifyingForm()); }
                private set { g_Instance = value; }
            }

            #endregion

            #region Constructor

            /// <summary>
            /// Initializes a new instance of the MessageNotifyingForm class
            /// </summary>
            private MessageNotifyingForm()
            {
                Listeners = new Dictionary<int, List<EventHandler<EventArgs<Message>>>>();
            }

            #endregion

            #region Public Methods

            /// <summary>
            /// Registers the MessageNotification
            /// </summary>
            /// <param name="message">Message to handle</param>
            /// <param name="eventHandler">Event handler to invoke</param>
            public void RegisterMessageNotifiction(int message, EventHandler<EventArgs<Message>> eventHandler)
            {
                if (!Listeners.ContainsKey(message))
                {
                    Listeners[message] = new List<EventHandler<EventArgs<Message>>>();
                }
                Listeners[message].Add(eventHandler);
            }

            /// <summary>
            /// Unregisters the MessageNotification
            /// </summary>
            /// <param name="message">Message to handle</param>
            /// <param name="eventHandler">Event handler to invoke</param>
            public void UnregisterMessageNotifiction(int message, EventHandler<EventArgs<Message>> eventHandler)
            {
                List<EventHandler<EventArgs<Message>>> eventHandlers;
                if (!Listeners.TryGetValue(message, out eventHandlers))
                {
                    // Already unregistered
                    return;
                }
                // Removve the event handler
                eventHandlers.Remove(eventHandler);
                if (eventHandlers.Count == 0)
                {
                    // If are no more event handlers for this message, then unregister it
                    Listeners.Remove(message);
                }
                if (Listeners.Count == 0)
                {
                    g_Instance = null;
                    Dispose();
                }
            }

            #endregion

            #region Overrides

            /// <summary>
            /// Filters the window procedure messages
            /// </summary>
            /// <param name="m">The message</param>
            protected override void WndProc(ref Message m)
            {
                // Let the form do its default
                base.WndProc(ref m);

                // Handle the messages that we have registered for
                if (Listeners.ContainsKey(m.Msg))
                {
                    List<EventHandler<EventArgs<Message>>> eventHandlers = Listeners[m.Msg];
                    foreach (EventHandler<EventArgs<Message>> eventHandler in eventHandlers.ToArray())
                    {
                        eventHandler(this, new EventArgs<Message>(m));
                    }
                }
            }

            #endregion
        }
        #endregion
    }
}
