/*
 * Declares six public authentication modes, numbered 0 (None) to 5 (CustomCookie) in declaration
 * order.
 */
namespace evrilix.ListLabel25.Web.WebDesigner.Server
{

    public enum WebDesignerAuthenticationModes
    {
        None,
        Automatic,
        Forms,
        Windows,
        AspNetIdentityOrOWIN,
        CustomCookie
    }
}
