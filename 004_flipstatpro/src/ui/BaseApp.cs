/*
 * Base form that turns job callbacks into UI updates. The constructor binds the four callback
 * delegates to private handlers and exposes them as properties to pass to a job. The begin,
 * progress and end handlers switch to the UI thread through Invoke when needed and then call
 * virtual hooks for subclasses to override. Progress first tallies the result code into four
 * counters, which begin resets and a two-second timer reports with their total through
 * onDisplayCounter. Log messages get an HH:mm:ss stamp and are appended to LogContainer when one
 * is set.
 */
namespace flipstatpro.ui
{
    using welsarel.delegation;
    using System.Windows.Forms;
    using System;
    using flipstatpro.service;
    using flipstatpro.model.entity;
    using NLog;

    public class BaseApp : Form
    {
        #region Attributes
        /// <summary>
        /// Stays null until LogContainer is set; until then every log message is dropped.
        /// </summary>
        private ListBox _logContainer = null;
        protected Job _job = null;
        private LogMessageCallback _messageCallback = null;
        private BeginCallback _beginCallback = null;
        private ProgressCallback _progressCallback = null;
        private EndCallback _endCallback = null;
        private Timer _timer = null;

        /// <summary>
        /// Written by the progress handler on the job's thread and read by the timer on the UI
        /// thread; reset when a job begins.
        /// </summary>
        private long _numberSuccess = 0;
        private long _numberUpdated = 0;
        private long _numberSkipped = 0;
        private long _numberFailed = 0;
        #endregion
        
        #region Constructor
        public BaseApp()
        {
            _messageCallback = logCallback;
            _beginCallback = beginJobCallback;
            _progressCallback = onProgressCallback;
            _endCallback = endJobCallback;

            _timer = new Timer();
            // This is the Windows Forms timer, so Tick runs on the UI thread, and the displayed
            // counters can lag by up to two seconds.
            _timer.Interval = 2000;
            _timer.Tick += timer_Tick;
            _timer.Start();
            // The timer is not one of the form's components, so it is released with the form.
            Disposed += delegate { _timer.Dispose(); };
        }
        #endregion
        
        #region Methods
        private void timer_Tick(object sender, EventArgs e)
        {
            // Example: 3 OK, 1 updated, 2 skipped and 0 failed give a total of 6.
            long total = _numberSuccess + _numberUpdated + _numberSkipped + _numberFailed;
            onDisplayCounter(_numberSuccess, _numberUpdated, _numberSkipped, _numberFailed, total);
        }

        private void logCallback(string s)
        {
            MethodInvoker oInvoke;
            if(_logContainer != null)
            {
                // When called from the job thread, Invoke blocks that thread until the UI has
                // added the line, so the job waits on each message.
                if (this.InvokeRequired)
                {
                    oInvoke = delegate
                    {
					    _logContainer.Items.Add(string.Format("[{0}]: {1}", DateTime.Now.ToString("HH:mm:ss"), s));
					    // Selecting the last index scrolls the list to the newest entry.
					    _logContainer.SelectedIndex = _logContainer.Items.Count - 1;
                    };
                    this.Invoke(oInvoke);
                }
                else
                {
				    _logContainer.Items.Add(string.Format("[{0}]: {1}", DateTime.Now.ToString("HH:mm:ss"), s));
				    _logContainer.SelectedIndex = _logContainer.Items.Count - 1;
                }
            }
        }

        private void beginJobCallback(FeatureType type)
        {
            // The counters are reset on the calling thread before onJobBegin runs on the UI
            // thread.
            _numberSuccess = 0;
            _numberUpdated = 0;
            _numberSkipped = 0;
            _numberFailed = 0;

            MethodInvoker oInvoke;
            if (this.InvokeRequired)
            {
                oInvoke = delegate
                {
                    onJobBegin(type);
                };
                this.Invoke(oInvoke);
            }
            else
            {
                onJobBegin(type);
            }
        }

        private void endJobCallback(FeatureType type, ResultCode code, object data)
        {
            MethodInvoker oInvoke;
            if (this.InvokeRequired)
            {
                oInvoke = delegate
                {
                    onJobEnd(type, code, data);
                };
                this.Invoke(oInvoke);
            }
            else
            {
                onJobEnd(type, code, data);
            }
        }

        private void onProgressCallback(FeatureType type, ResultCode code, object data)
        {
            MethodInvoker oInvoke;

            // The tally happens on the caller's thread before marshalling, so it does not wait for
            // the UI.
            onUpdateCounter(code);

            if (this.InvokeRequired)
            {
                oInvoke = delegate
                {
                    onJobProgress(type, code, data);
                };
                this.Invoke(oInvoke);
            }
            else
            {
                onJobProgress(type, code, data);
            }
        }

        private void onUpdateCounter(ResultCode code)
        {
            // Each line adds 1 only to its matching counter; for example, SKIPPED raises
            // _numberSkipped alone. A code outside these four is counted nowhere.
            _numberSuccess += code == ResultCode.OK ? 1 : 0;
            _numberUpdated += code == ResultCode.UPDATED ? 1 : 0;
            _numberSkipped += code == ResultCode.SKIPPED ? 1 : 0;
            _numberFailed += code == ResultCode.FAILED ? 1 : 0;
        }

        /// <summary>
        /// Called on every timer tick, even when no job is running; the base does nothing.
        /// </summary>
        protected virtual void onDisplayCounter(long success, long update, long skip, long failed, long total)
        {
            
        }

        /// <summary>
        /// Like onJobProgress and onJobEnd, this hook is reached through the handlers, which call
        /// it on the UI thread.
        /// </summary>
        protected virtual void onJobBegin(FeatureType type)
        {
            
        }

        protected virtual void onJobProgress(FeatureType type, ResultCode code, object data)
        {
        }

        protected virtual void onJobEnd(FeatureType type, ResultCode code, object data)
        {
        }
        #endregion

        #region Accessors
        /// <summary>
        /// The getters hand out the bound handlers for passing to a Job constructor. A setter
        /// replaces the delegate that later getter calls return.
        /// </summary>
        public LogMessageCallback MessageCallback
        {
            get { return _messageCallback; }
            set { _messageCallback = value; }
        }
        public ProgressCallback ProgressCallback
        {
            get { return _progressCallback; }
            set { _progressCallback = value; }
        }
        public BeginCallback BeginCallback
        {
            get { return _beginCallback; }
            set { _beginCallback = value; }
        }
        public EndCallback EndCallback
        {
            get { return _endCallback; }
            set { _endCallback = value; }
        }
        public ListBox LogContainer
        {
            get { return _logContainer; }
            set { _logContainer = value; }
        }
        #endregion
    }
}
