namespace Benchmark.Core.Enums
{
    /// <summary>
    /// What a web role is given for one web right. It is sent to Web_AssignWebRightToRole as its
    /// int value (@Permission) and read back in WebRoleRight.Permission.
    /// </summary>
    public enum WebPermission
    {
        Deny = 0,
        Allow = 1
    }
}
