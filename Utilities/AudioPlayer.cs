#region

using System;
using System.Collections;
using System.Text;
using System.Windows.Forms;

#endregion

namespace Utilities
{
    #region SoundPlayer

    /// <summary>
    /// Plays multiple MP3 files in a queue or simultaneously
    /// </summary>
    public class AudioPlayer : IDisposable
    {
        #region Static

        /// <summary>
        /// Counter to generate unique keys
        /// </summary>
        private static int counter;

        #endregion

        #region Properties

        /// <summary>
        /// Gets the queue with the files to play
        /// </summary>
        /// <value>Queue with the files to play</value>
        private Queue PlayQueue { get; set; }
        /// <summary>
        /// Gets a value indicating whether the AudioPlayer is currently playing files
        /// </summary>
        /// <value>Indicates whether the AudioPlayer is currently playing files</value>
        public bool IsPlaying { get; private set; }
        /// <summary>
        /// Gets the key of the sample that is playing
        /// </summary>
        /// <value>Key of the sample that is playing</value>
        private int PlayingKey { get; set; }
        /// <summary>
        /// Gets the message notifier
        /// </summary>
        /// <value>The message notifier</value>
        public MessageNotifier Notifier { get; private set; }

        #endregion

        #region Public Events

        /// <summary>
        /// Occurs when the play queue is empty
        /// </summary>
        public event EventHandler QueueEmpty;

        #endregion

        #region Constructor

        /// <summary>
        /// Initializes a new instance of the AudioPlayer class
        /// </summary>
        public AudioPlayer()
        {
            PlayQueue = new Queue();
            Notifier = new MessageNotifier(953);
            Notifier.MessageRecieved += Notifier_MessageRecieved;
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Plays a file
        /// </summary>
        /// <param name="file">File to play</param>
        public void Play(string file)
        {
            int index = counter++;
            SendCommand("open \"" + file + "\" type mpegvideo alias Sample" + index + " wait", false);
            // pre-buffer so that it starts immediately when you call "play" 
            SendCommand("set Sample" + index + " time format milliseconds wait", false);
            SendCommand("seek Sample" + index + " to 50 wait", false);
            
            AudioSampleType sample = new AudioSampleType();
            sample.key = index;
            sample.path = file;

            PlayQueue.Enqueue(sample);
            if (!IsPlaying)
            {
                PlayNext();
            }
        }

        /// <summary>
        /// Stops the playing of files
        /// </summary>
        public void Stop()
        {
            foreach (AudioSampleType queueItem in PlayQueue)
            {
                SendCommand("close Sample" + queueItem.key + " wait", false);
            }
            PlayQueue.Clear();
            if (IsPlaying)
            {
                // The playing file's notification (aborted) then closes it and raises QueueEmpty
                SendCommand("stop Sample" + PlayingKey + " wait", false);
            }
        }

        #endregion

        #region Private Methods

        /// <summary>
        /// Starts playing the next file
        /// </summary>
        private void PlayNext()
        {
            if (this.PlayQueue.Count > 0)
            {
                IsPlaying = true;
                AudioSampleType sample = (AudioSampleType)PlayQueue.Dequeue();
                int key = sample.key;
                PlayingKey = key;

                SendCommand("seek Sample" + key + " to 50 wait", false);
                SendCommand("play Sample" + key + " notify", true);
            }
            else
            {
                IsPlaying = false;
                OnQueueEmpty();
            }
        }

        /// <summary>
        /// Event handler for MessageNotifier.MessageRecieved
        /// </summary>
        /// <param name="sender">Object where the event handler is attached</param>
        /// <param name="e">Event data</param>
        private void Notifier_MessageRecieved(object sender, EventArgs<Message> e)
        {
            // The notifications of every player reach every player: only that of the own playing sample counts
            if (IsPlaying && (int)e.EventData.LParam == NativeMethods.mciGetDeviceID("Sample" + PlayingKey))
            {
                SendCommand("close Sample" + PlayingKey + " wait", false);
                PlayNext();
            }
        }

        /// <summary>
        /// Sends a command to the media control interface (MCI)
        /// </summary>
        /// <param name="command">command string</param>
        /// <param name="notify">specifies if a message should be sent upon completion of the play command</param>
        private void SendCommand(string command, bool notify)
        {
            int errorCode = NativeMethods.mciSendString(command, null, 0, notify ? Notifier.Handle : IntPtr.Zero);
            if (errorCode != 0)
            {
                StringBuilder sb = new StringBuilder(200);
                NativeMethods.mciGetErrorString(errorCode, sb, sb.Capacity);
                throw new Exception("MCI Error " + errorCode + ": " + sb);
            }
        }

        /// <summary>
        /// Raises the QueueEmpty event
        /// </summary>
        private void OnQueueEmpty()
        {
            if (QueueEmpty != null)
            {
                QueueEmpty(this, EventArgs.Empty);
            }
        }

        #endregion

        #region Dispose

        /// <summary>
        /// Performs tasks associated with freeing, releasing, or resetting unmanaged resources
        /// </summary>
        public void Dispose()
        {
            if (this.Notifier != null)
            {
                this.Notifier.Dispose();
            }
            if (IsPlaying)
            {
                SendCommand("close Sample" + PlayingKey + " wait", false);
                IsPlaying = false;
            }
            if (this.PlayQueue != null)
            {
                foreach (AudioSampleType queueItem in PlayQueue)
                {
                    SendCommand("stop Sample" + queueItem.key + " wait", false);
                    SendCommand("close Sample" + queueItem.key + " wait", false);
                }
            }
        }

        #endregion
    }

    #endregion
}
