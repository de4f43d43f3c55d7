/*
 * Lists the supported value kinds as an internal enum, one member per kind.
 */
namespace evrilix.ListLabel25.Web.WebDesigner.Server
{
    internal enum SupportedType
    {
        StringType,
        Int16Type,
        Int32Type,
        Int64Type,
        DoubleType,
        DateTimeType,
        ByteArrayType,
        BooleanType,
        DecimalType,
        GuidType,
        ByteType,
        SingleType,
        TimeSpan,
        IPAddress,
        Image,
        /// <summary>
        /// Unknown is fixed at 1000, apart from the members numbered 0 to 14 by position.
        /// </summary>
        Unknown = 1000
    }
}
