namespace Constants
{
    /// <summary>
    /// Column keys for a security group, prefixed "SG" like the "SGDSGID" key that links its
    /// members to it in SecurityGroupDetailBean.
    /// </summary>
    public class SecurityGroupBean
    {
        public static string f_Id = "SGID";
        public static string f_Name = "SGName";
        public static string f_Purpose = "SGPurpose";
        public static string f_ForLimits = "SGForLimits";
        public static string f_RowState = "SGROWSTATE";
    }
}
