using System.Data;
using SpineDBCommon.Interface;

namespace SpinePayMaster
{
    /// <summary>An employee's payroll master data.</summary>
    public class empinfo
    {
        readonly string provider;
        public int emp_code { get; set; }
        public empinfo(string provider) { this.provider = provider; }

        /// <summary>What the virtual ID card shows: the employee's details and the company's (user_info).</summary>
        public DataTable GetVirtualEmpIDCard() => new DBCommon(provider).Table(
            "SELECT u.CompanyName AS com_name, e.photo, e.emp_t_code AS emp_T_code, e.emp_name AS Emp_Name, e.sex, e.bloodgroup AS BloodGroup, e.dept, e.designame AS DesigName, " +
            "u.add1, u.add2, u.add3, u.City, u.Pin_code, u.Email, u.Phone, e.br_code, e.off_tel, e.dojoin AS do_join, u.Logo1 FROM empinfo e, user_info u WHERE e.emp_code = @p0", emp_code);
    }
}
