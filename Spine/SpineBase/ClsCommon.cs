namespace SpineBase
{
    /// <summary>Common enumerations of the libraries.</summary>
    public class ClsCommon
    {
        /// <summary>How a sick leave is counted (LeaveApp.SLMode).</summary>
        public enum SLMode { Half, Full }

        /// <summary>Workflow modules (WorkFlow_Log.WorkModule_ID).</summary>
        public enum WorkFlowType { Leave = 1 }
    }
}
