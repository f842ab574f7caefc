/*
 * Runs one feature as a background task with callbacks. onProcess reports the start, calls the
 * subclass's process, turns any exception into a log message, and always reports the end with the
 * result code and summary. The result code starts as FAILED, so process must set it for the job to
 * report success. stop clears the running flag while holding _syncObject and wakes every thread
 * waiting on that object.
 */
using welsarel.common.worker;
using welsarel.delegation;
using flipstatpro.model.entity;
using System;
using System.Threading;

namespace flipstatpro.service
{
    public abstract class Job: BaseWorker
    {
        #region member
        private FeatureType _type;
        private BeginCallback _beginCallback;
        protected ProgressCallback _progressCallback;
        private EndCallback _endCallback;
        protected LogMessageCallback _messageCallback;

        protected object _syncObject;
        #endregion

        #region constructor
        public Job(FeatureType type, BeginCallback beginCallback, ProgressCallback progressCallback, EndCallback endCallback, LogMessageCallback messageCallback): base ()
        {
            _type = type;
            _messageCallback = messageCallback;
            _beginCallback = beginCallback;
            _progressCallback = progressCallback;
            _endCallback = endCallback;
            _syncObject = new object();
        }
        #endregion

        #region implement
        /// <summary>
        /// Pulsing while the lock is held wakes subclass code that is waiting on _syncObject, so it
        /// can see _isRunning as false and exit.
        /// </summary>
        public override void stop()
        {
            lock (_syncObject)
            {
                _isRunning = false;
                Monitor.PulseAll(_syncObject);
            }
        }

        /// <summary>
        /// Subclasses do the real work here, set code through the ref parameter, and return the
        /// summary passed to the end callback.
        /// </summary>
        protected abstract object process(object param, ref ResultCode code);

        /// <summary>
        /// If the begin callback throws, process never runs, but the end callback still gets FAILED
        /// and a null summary because of the finally block.
        /// </summary>
        public override void onProcess(object param)
        {
            ResultCode code = ResultCode.FAILED;
            object summary = null;
            try
            {
                
                _beginCallback(_type);
                summary = process(param, ref code);
            }
            catch(Exception ex)
            {
                _messageCallback(String.Format("Error in running {0}: {1}", _type, ex.Message));
            }
            finally
            {
                _endCallback(_type, code, summary);
            }
        }

        public FeatureType Type
        {
            get
            {
                return _type;
            }
        }
        #endregion
    }
}
