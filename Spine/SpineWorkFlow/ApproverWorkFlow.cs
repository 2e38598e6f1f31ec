using System.Data;
using SpineDBCommon.Interface;

namespace SpineWorkFlow
{
    /// <summary>The approvers of an employee per workflow module.</summary>
    public class ApproverWorkFlow
    {
        readonly string provider;

        public ApproverWorkFlow(string provider)
        {
            this.provider = provider;
        }

        /// <summary>The employee's approver at each stage of the modules' rules (module 0: all; stage 0: all stages, else up to it); approver 0: any.
        /// Columns in the order the page reads them: workmodule_name, w_stage, apr_level_name, apr_level_id, approver, apr_emp_code, emp_name, emp_code, approvercode, empcode, workmodule_id, SecondaryAppr.</summary>
        public DataTable EmpApproverList(int module, int empCode, int approver, int stage, bool primary, bool secondary)
        {
            return new DBCommon(provider).Table("SELECT m.WorkModule_Name AS workmodule_name, r.w_Stage AS w_stage, l.Apr_level_Name AS apr_level_name, r.Apr_level_Id AS apr_level_id, "
                + "a.emp_name AS approver, we.Apr_Emp_Code AS apr_emp_code, e.emp_name, e.emp_code, a.emp_t_code AS approvercode, e.emp_t_code AS empcode, m.WorkModule_ID AS workmodule_id, "
                + "CASE WHEN @p4 = 1 THEN s.emp_name ELSE '' END AS SecondaryAppr FROM WorkFlow_Rule r INNER JOIN WorkFlow_Module m ON m.WorkModule_ID = r.WorkModule_ID "
                + "INNER JOIN WorkflowEmpinfo we ON we.apr_level_id = r.Apr_level_Id AND we.emp_code = @p1 INNER JOIN empinfo e ON e.emp_code = we.emp_code "
                + "INNER JOIN empinfo a ON a.emp_code = we.Apr_Emp_Code LEFT JOIN WorkFlow_AprLevel l ON l.Apr_level_Id = r.Apr_level_Id LEFT JOIN empinfo s ON s.emp_code = we.Sec_Apr_Emp_Code "
                + "WHERE (@p0 = 0 OR r.WorkModule_ID = @p0) AND (@p2 = 0 OR r.w_Stage <= @p2) AND (@p3 = 0 OR we.Apr_Emp_Code = @p3) ORDER BY m.WorkModule_ID, r.w_Stage",
                module, empCode, stage, approver, secondary ? 1 : 0);
        }
    }
}
